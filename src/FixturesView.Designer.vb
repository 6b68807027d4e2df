<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixturesView
	Inherits System.Windows.Forms.UserControl

	Private pnlFixtures As New System.Windows.Forms.Panel()
	Private lvwFixtures As New System.Windows.Forms.ListView()
	Private colDate As New System.Windows.Forms.ColumnHeader()
	Private colHome As New System.Windows.Forms.ColumnHeader()
	Private colAway As New System.Windows.Forms.ColumnHeader()
	Private components As System.ComponentModel.IContainer
	Private colHomeScore As New System.Windows.Forms.ColumnHeader()
	Private colAwayScore As New System.Windows.Forms.ColumnHeader()
	Private colStatus As New System.Windows.Forms.ColumnHeader()
	Private lblNoFixtures As New System.Windows.Forms.Label()
	Private bgwUpdate As New System.ComponentModel.BackgroundWorker()
	Private pnlMessage As New System.Windows.Forms.Panel()
	Private lblMessage As New System.Windows.Forms.Label()

	Private Sub InitializeComponent()
		lvwFixtures.Columns.AddRange(New ColumnHeader() {colHome, colHomeScore, colAwayScore, colAway, colDate, colStatus})
		lvwFixtures.Dock = DockStyle.Fill
		lvwFixtures.View = View.Details
		colHome.Text = "Home"
		colHome.Width = 170
		colHomeScore.Width = 45
		colAwayScore.Width = 45
		colAway.Text = "Away"
		colAway.Width = 170
		colDate.Text = "Date"
		colDate.Width = 90
		colStatus.Text = "Status"
		colStatus.Width = 70
		lblNoFixtures.AutoSize = True
		lblNoFixtures.Location = New Point(20, 40)
		lblNoFixtures.Text = "There are no games in this match week."
		lblNoFixtures.Visible = False
		pnlFixtures.Controls.Add(lblNoFixtures)
		pnlFixtures.Controls.Add(lvwFixtures)
		pnlFixtures.Dock = DockStyle.Fill
		pnlMessage.BackColor = SystemColors.Info
		pnlMessage.Controls.Add(lblMessage)
		pnlMessage.Dock = DockStyle.Top
		pnlMessage.Height = 28
		pnlMessage.Visible = False
		lblMessage.Dock = DockStyle.Fill
		Controls.Add(pnlFixtures)
		Controls.Add(pnlMessage)
		Size = New Size(640, 380)
		AddHandler bgwUpdate.DoWork, AddressOf bgwUpdate_DoWork
	End Sub

End Class
