Partial Class FixturesView
	Inherits System.Windows.Forms.UserControl

	Private pnlFixtures As System.Windows.Forms.Panel
	Private lvwFixtures As System.Windows.Forms.ListView
	Private colDate As System.Windows.Forms.ColumnHeader
	Private colHome As System.Windows.Forms.ColumnHeader
	Private colAway As System.Windows.Forms.ColumnHeader
	Private components As System.ComponentModel.IContainer
	Private colHomeScore As System.Windows.Forms.ColumnHeader
	Private colAwayScore As System.Windows.Forms.ColumnHeader
	Private colStatus As System.Windows.Forms.ColumnHeader
	Private lblNoFixtures As System.Windows.Forms.Label
	Private bgwUpdate As System.ComponentModel.BackgroundWorker
	Private pnlMessage As System.Windows.Forms.Panel
	Private lblMessage As System.Windows.Forms.Label
End Class
