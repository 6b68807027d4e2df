<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LiveScorePanel
	Inherits System.Windows.Forms.UserControl

	Private wbrScores As New System.Windows.Forms.WebBrowser()
	Private lblStatus As New System.Windows.Forms.Label()
	Private tmrRefresh As New System.Windows.Forms.Timer()
	Private picLoading As New System.Windows.Forms.PictureBox()
	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
		wbrScores.Dock = DockStyle.Fill
		lblStatus.Dock = DockStyle.Bottom
		lblStatus.Padding = New Padding(20, 0, 0, 0)
		picLoading.Bounds = New Rectangle(2, 2, 16, 16)
		picLoading.Visible = False
		lblStatus.Controls.Add(picLoading)
		tmrRefresh.Interval = 1000
		Controls.Add(wbrScores)
		Controls.Add(lblStatus)
		AddHandler wbrScores.Navigating, AddressOf wbrScores_Navigating
		AddHandler wbrScores.DocumentCompleted, AddressOf wbrScores_DocumentCompleted
		AddHandler tmrRefresh.Tick, AddressOf tmrRefresh_Tick
	End Sub

End Class
