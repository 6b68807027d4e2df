<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LiveScorePanel
	Inherits System.Windows.Forms.UserControl

	Private wbrScores As New System.Windows.Forms.WebBrowser()
	Private lblStatus As New System.Windows.Forms.Label()
	Private tmrRefresh As System.Windows.Forms.Timer
	Private picLoading As New System.Windows.Forms.PictureBox()
	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
		Me.components = New ComponentModel.Container()
		tmrRefresh = New Timer(Me.components)
		SuspendLayout()
		wbrScores.Dock = DockStyle.Fill
		wbrScores.ScriptErrorsSuppressed = True
		lblStatus.Dock = DockStyle.Bottom
		lblStatus.Height = 20
		lblStatus.Padding = New Padding(22, 0, 0, 0)
		lblStatus.TextAlign = ContentAlignment.MiddleLeft
		picLoading.Location = New Point(2, 2)
		picLoading.Size = New Size(16, 16)
		picLoading.BorderStyle = BorderStyle.FixedSingle
		picLoading.Visible = False
		lblStatus.Controls.Add(picLoading)
		tmrRefresh.Interval = 1000
		Controls.Add(wbrScores)
		Controls.Add(lblStatus)
		Size = New Size(640, 380)
		AddHandler wbrScores.Navigating, AddressOf wbrScores_Navigating
		AddHandler wbrScores.DocumentCompleted, AddressOf wbrScores_DocumentCompleted
		AddHandler tmrRefresh.Tick, AddressOf tmrRefresh_Tick
		ResumeLayout(False)
	End Sub

End Class
