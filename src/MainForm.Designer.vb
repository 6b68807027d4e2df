<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
	Inherits System.Windows.Forms.Form

	Private fixturesView As New FixturesView()
	Private btnRefresh As New System.Windows.Forms.Button()
	Private mnuMain As New System.Windows.Forms.MenuStrip()
	Private mnuFile As System.Windows.Forms.ToolStripMenuItem
	Private mnuExit As System.Windows.Forms.ToolStripMenuItem
	Private mnuView As System.Windows.Forms.ToolStripMenuItem
	Private mnuFixtures As System.Windows.Forms.ToolStripMenuItem
	Private mnuScores As System.Windows.Forms.ToolStripMenuItem
	Private mnuTools As System.Windows.Forms.ToolStripMenuItem
	Private mnuSettings As System.Windows.Forms.ToolStripMenuItem
	Private mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Private mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Private mnuSeparator As New System.Windows.Forms.ToolStripSeparator()
	Private mnuRefresh As System.Windows.Forms.ToolStripMenuItem
	Private picLogo As New System.Windows.Forms.PictureBox()
	Private liveScorePanel As New LiveScorePanel()
	Private tmrUpdate As New System.Windows.Forms.Timer()
	Private stsMain As New System.Windows.Forms.StatusStrip()
	Private lblStatus As New System.Windows.Forms.ToolStripStatusLabel()
	Private components As System.ComponentModel.IContainer
	Private btnFixtures As New System.Windows.Forms.Button()
	Private nicTray As New System.Windows.Forms.NotifyIcon()
	Private mnuAlwaysOnTop As System.Windows.Forms.ToolStripMenuItem
	Private btnScores As New System.Windows.Forms.Button()
	Private cmsTray As New System.Windows.Forms.ContextMenuStrip()
	Private cmsRestore As System.Windows.Forms.ToolStripMenuItem
	Private cmsExit As System.Windows.Forms.ToolStripMenuItem
	Private btnTable As New System.Windows.Forms.Button()
	Private mnuTable As System.Windows.Forms.ToolStripMenuItem
	Private mnuResults As System.Windows.Forms.ToolStripMenuItem

	Private Sub InitializeComponent()
		mnuRefresh = New ToolStripMenuItem("&Refresh", Nothing, AddressOf RefreshNow)
		mnuExit = New ToolStripMenuItem("E&xit", Nothing, AddressOf ExitProgram)
		mnuFile = New ToolStripMenuItem("&File", Nothing, mnuRefresh, mnuSeparator, mnuExit)
		mnuFixtures = New ToolStripMenuItem("&Fixtures", Nothing, AddressOf ShowFixtures)
		mnuScores = New ToolStripMenuItem("&Scores", Nothing, AddressOf ShowScoresPage)
		mnuTable = New ToolStripMenuItem("&Table", Nothing, AddressOf ShowTable)
		mnuResults = New ToolStripMenuItem("&Results", Nothing, AddressOf ShowResults)
		mnuAlwaysOnTop = New ToolStripMenuItem("&Always on top")
		mnuView = New ToolStripMenuItem("&View", Nothing, mnuFixtures, mnuScores, mnuTable, mnuResults, mnuAlwaysOnTop)
		mnuSettings = New ToolStripMenuItem("&Settings...", Nothing, AddressOf mnuSettings_Click)
		mnuTools = New ToolStripMenuItem("&Tools", Nothing, mnuSettings)
		mnuAbout = New ToolStripMenuItem("&About...", Nothing, AddressOf mnuAbout_Click)
		mnuHelp = New ToolStripMenuItem("&Help", Nothing, mnuAbout)
		cmsRestore = New ToolStripMenuItem("&Restore", Nothing, AddressOf RestoreWindow)
		cmsExit = New ToolStripMenuItem("E&xit", Nothing, AddressOf ExitProgram)
		mnuMain.Items.AddRange(New ToolStripItem() {mnuFile, mnuView, mnuTools, mnuHelp})
		mnuAlwaysOnTop.CheckOnClick = True
		picLogo.BorderStyle = BorderStyle.FixedSingle
		picLogo.Bounds = New Rectangle(8, 30, 40, 40)
		btnFixtures.Location = New Point(60, 38)
		btnFixtures.Text = "&Fixtures"
		btnScores.Location = New Point(140, 38)
		btnScores.Text = "&Scores"
		btnTable.Location = New Point(220, 38)
		btnTable.Text = "&Table"
		btnRefresh.Anchor = AnchorStyles.Top Or AnchorStyles.Right
		btnRefresh.Location = New Point(557, 38)
		btnRefresh.Text = "&Refresh"
		fixturesView.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
		fixturesView.Bounds = New Rectangle(0, 78, 640, 380)
		liveScorePanel.Anchor = fixturesView.Anchor
		liveScorePanel.Bounds = fixturesView.Bounds
		liveScorePanel.Visible = False
		stsMain.Items.Add(lblStatus)
		lblStatus.Spring = True
		cmsTray.Items.AddRange(New ToolStripItem() {cmsRestore, cmsExit})
		nicTray.ContextMenuStrip = cmsTray
		nicTray.Icon = SystemIcons.Application
		nicTray.Text = "Live Scores"
		ClientSize = New Size(640, 480)
		Controls.AddRange(New Control() {fixturesView, liveScorePanel, btnRefresh, btnTable, btnScores, btnFixtures, picLogo, stsMain, mnuMain})
		MainMenuStrip = mnuMain
		AddHandler Load, AddressOf MainForm_Load
		AddHandler FormClosing, AddressOf MainForm_FormClosing
		AddHandler Resize, AddressOf MainForm_Resize
		AddHandler btnRefresh.Click, AddressOf RefreshNow
		AddHandler btnFixtures.Click, AddressOf ShowFixtures
		AddHandler btnScores.Click, AddressOf ShowScoresPage
		AddHandler btnTable.Click, AddressOf ShowTable
		AddHandler mnuAlwaysOnTop.CheckedChanged, AddressOf mnuAlwaysOnTop_CheckedChanged
		AddHandler tmrUpdate.Tick, AddressOf tmrUpdate_Tick
		AddHandler nicTray.DoubleClick, AddressOf RestoreWindow
	End Sub

End Class
