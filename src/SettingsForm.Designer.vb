Partial Class SettingsForm
	Inherits System.Windows.Forms.Form

	Private prefsBindingSource As System.Windows.Forms.BindingSource
	Private txtScoreUpdateDelay As System.Windows.Forms.TextBox
	Private lblScoreUpdateDelay As System.Windows.Forms.Label
	Private lblValidScoreDelayValue As System.Windows.Forms.Label
	Private chkDisplayTrayIcon As System.Windows.Forms.CheckBox
	Private grpBalloonTipDisplay As System.Windows.Forms.GroupBox
	Private optBalloonTipScoresOnly As System.Windows.Forms.RadioButton
	Private optBalloonTipEndOfPeriodScores As System.Windows.Forms.RadioButton
	Private optBalloonTipDisplayNone As System.Windows.Forms.RadioButton
	Private btnOK As System.Windows.Forms.Button
	Private btnCancel As System.Windows.Forms.Button
	Private chkMinimiseToSysTray As System.Windows.Forms.CheckBox
	Private grpWindowOptions As System.Windows.Forms.GroupBox
	Private components As System.ComponentModel.IContainer
	Private rsxHelpProvider As System.Windows.Forms.HelpProvider
	Private grpApplication As System.Windows.Forms.GroupBox
End Class
