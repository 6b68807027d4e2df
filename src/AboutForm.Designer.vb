Partial Class AboutForm
	Inherits System.Windows.Forms.Form

	Private btnOK As System.Windows.Forms.Button
	Private picLogo As System.Windows.Forms.PictureBox
	Private lblTitle As System.Windows.Forms.Label
	Private lblVersion As System.Windows.Forms.Label
	Private lblDescription As System.Windows.Forms.Label
	Private components As System.ComponentModel.IContainer
End Class
