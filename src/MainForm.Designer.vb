Partial Class MainForm
	Inherits System.Windows.Forms.Form

	Private fixturesView As FixturesView
	Private btnRefresh As System.Windows.Forms.Button
	Private mnuMain As System.Windows.Forms.MenuStrip
	Private mnuFile As System.Windows.Forms.ToolStripMenuItem
	Private mnuExit As System.Windows.Forms.ToolStripMenuItem
	Private mnuView As System.Windows.Forms.ToolStripMenuItem
	Private mnuFixtures As System.Windows.Forms.ToolStripMenuItem
	Private mnuScores As System.Windows.Forms.ToolStripMenuItem
	Private mnuTools As System.Windows.Forms.ToolStripMenuItem
	Private mnuSettings As System.Windows.Forms.ToolStripMenuItem
	Private mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Private mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Private mnuSeparator As System.Windows.Forms.ToolStripSeparator
	Private mnuRefresh As System.Windows.Forms.ToolStripMenuItem
	Private picLogo As System.Windows.Forms.PictureBox
	Private liveScorePanel As LiveScorePanel
	Private tmrUpdate As System.Windows.Forms.Timer
	Private stsMain As System.Windows.Forms.StatusStrip
	Private lblStatus As System.Windows.Forms.ToolStripStatusLabel
	Private components As System.ComponentModel.IContainer
	Private btnFixtures As System.Windows.Forms.Button
	Private nicTray As System.Windows.Forms.NotifyIcon
	Private mnuAlwaysOnTop As System.Windows.Forms.ToolStripMenuItem
	Private btnScores As System.Windows.Forms.Button
	Private cmsTray As System.Windows.Forms.ContextMenuStrip
	Private cmsRestore As System.Windows.Forms.ToolStripMenuItem
	Private cmsExit As System.Windows.Forms.ToolStripMenuItem
	Private btnTable As System.Windows.Forms.Button
	Private mnuTable As System.Windows.Forms.ToolStripMenuItem
	Private mnuResults As System.Windows.Forms.ToolStripMenuItem
End Class
