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
		SuspendLayout()
		picLogo.BorderStyle = BorderStyle.FixedSingle
		picLogo.Location = New Point(12, 12)
		picLogo.Size = New Size(64, 64)
		lblTitle.AutoSize = True
		lblTitle.Font = New Font(Font, FontStyle.Bold)
		lblTitle.Location = New Point(90, 12)
		lblVersion.AutoSize = True
		lblVersion.Location = New Point(90, 36)
		lblDescription.Location = New Point(90, 60)
		lblDescription.Size = New Size(270, 60)
		btnOK.DialogResult = DialogResult.OK
		btnOK.Location = New Point(285, 130)
		btnOK.Text = "OK"
		AcceptButton = btnOK
		ClientSize = New Size(372, 165)
		Controls.Add(picLogo)
		Controls.Add(lblTitle)
		Controls.Add(lblVersion)
		Controls.Add(lblDescription)
		Controls.Add(btnOK)
		FormBorderStyle = FormBorderStyle.FixedDialog
		AddHandler Load, AddressOf AboutForm_Load
		ResumeLayout(False)
		PerformLayout()
	End Sub

End Class
