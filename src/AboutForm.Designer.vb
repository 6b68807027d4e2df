<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
	Inherits System.Windows.Forms.Form

	Private btnOK As New System.Windows.Forms.Button()
	Private picLogo As New System.Windows.Forms.PictureBox()
	Private lblTitle As New System.Windows.Forms.Label()
	Private lblVersion As New System.Windows.Forms.Label()
	Private lblDescription As New System.Windows.Forms.Label()
	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
		picLogo.Bounds = New Rectangle(12, 12, 64, 64)
		lblTitle.Bounds = New Rectangle(90, 12, 270, 20)
		lblVersion.Bounds = New Rectangle(90, 36, 270, 20)
		lblDescription.Bounds = New Rectangle(90, 60, 270, 60)
		btnOK.DialogResult = DialogResult.OK
		btnOK.Location = New Point(285, 130)
		btnOK.Text = "OK"
		AcceptButton = btnOK
		ClientSize = New Size(372, 165)
		Controls.AddRange(New Control() {picLogo, lblTitle, lblVersion, lblDescription, btnOK})
		AddHandler Load, AddressOf AboutForm_Load
	End Sub

End Class
