Partial Class LiveScorePanel
	Inherits System.Windows.Forms.UserControl

	Private wbrScores As System.Windows.Forms.WebBrowser
	Private lblStatus As System.Windows.Forms.Label
	Private tmrRefresh As System.Windows.Forms.Timer
	Private picLoading As System.Windows.Forms.PictureBox
	Private components As System.ComponentModel.IContainer
End Class
