<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
	Inherits System.Windows.Forms.Form

	Private prefsBindingSource As New System.Windows.Forms.BindingSource()
	Private txtScoreUpdateDelay As New System.Windows.Forms.TextBox()
	Private lblScoreUpdateDelay As New System.Windows.Forms.Label()
	Private lblValidScoreDelayValue As New System.Windows.Forms.Label()
	Private chkDisplayTrayIcon As New System.Windows.Forms.CheckBox()
	Private grpBalloonTipDisplay As New System.Windows.Forms.GroupBox()
	Private optBalloonTipScoresOnly As New System.Windows.Forms.RadioButton()
	Private optBalloonTipEndOfPeriodScores As New System.Windows.Forms.RadioButton()
	Private optBalloonTipDisplayNone As New System.Windows.Forms.RadioButton()
	Private btnOK As New System.Windows.Forms.Button()
	Private btnCancel As New System.Windows.Forms.Button()
	Private chkMinimiseToSysTray As New System.Windows.Forms.CheckBox()
	Private grpWindowOptions As New System.Windows.Forms.GroupBox()
	Private components As System.ComponentModel.IContainer
	Private rsxHelpProvider As New System.Windows.Forms.HelpProvider()
	Private grpApplication As New System.Windows.Forms.GroupBox()

	Private Sub InitializeComponent()
		grpApplication.Controls.AddRange(New Control() {lblScoreUpdateDelay, txtScoreUpdateDelay, lblValidScoreDelayValue, chkDisplayTrayIcon})
		grpApplication.Bounds = New Rectangle(12, 12, 340, 110)
		grpApplication.Text = "Application"
		lblScoreUpdateDelay.Bounds = New Rectangle(10, 25, 200, 20)
		lblScoreUpdateDelay.Text = "Seconds between score updates:"
		txtScoreUpdateDelay.DataBindings.Add("Text", prefsBindingSource, "ScoreUpdateDelay", False, DataSourceUpdateMode.Never)
		txtScoreUpdateDelay.Bounds = New Rectangle(220, 22, 60, 20)
		lblValidScoreDelayValue.Bounds = New Rectangle(10, 48, 320, 30)
		chkDisplayTrayIcon.DataBindings.Add("Checked", prefsBindingSource, "DisplayTrayIcon", False, DataSourceUpdateMode.Never)
		chkDisplayTrayIcon.Bounds = New Rectangle(10, 80, 300, 24)
		chkDisplayTrayIcon.Text = "Show the tray icon"
		grpWindowOptions.Controls.Add(chkMinimiseToSysTray)
		grpWindowOptions.Bounds = New Rectangle(12, 128, 340, 50)
		grpWindowOptions.Text = "Window"
		chkMinimiseToSysTray.DataBindings.Add("Checked", prefsBindingSource, "MinimiseToSysTray", False, DataSourceUpdateMode.Never)
		chkMinimiseToSysTray.Bounds = New Rectangle(10, 18, 300, 24)
		chkMinimiseToSysTray.Text = "Minimise to the tray"
		grpBalloonTipDisplay.Controls.AddRange(New Control() {optBalloonTipDisplayNone, optBalloonTipEndOfPeriodScores, optBalloonTipScoresOnly})
		grpBalloonTipDisplay.Bounds = New Rectangle(12, 184, 340, 95)
		grpBalloonTipDisplay.Text = "Balloon tips"
		optBalloonTipDisplayNone.Bounds = New Rectangle(10, 18, 300, 24)
		optBalloonTipDisplayNone.Text = "None"
		optBalloonTipEndOfPeriodScores.Bounds = New Rectangle(10, 42, 300, 24)
		optBalloonTipEndOfPeriodScores.Text = "Scores at the end of each half"
		optBalloonTipScoresOnly.Bounds = New Rectangle(10, 66, 300, 24)
		optBalloonTipScoresOnly.Text = "Every goal"
		rsxHelpProvider.SetHelpString(txtScoreUpdateDelay, "How often the scores are updated.")
		rsxHelpProvider.SetHelpString(chkDisplayTrayIcon, "Shows the icon in the notification area.")
		rsxHelpProvider.SetHelpString(chkMinimiseToSysTray, "Hides the minimised window in the tray.")
		rsxHelpProvider.SetHelpString(grpBalloonTipDisplay, "Which changes a balloon tip tells of.")
		btnOK.Location = New Point(196, 290)
		btnOK.Text = "OK"
		btnCancel.DialogResult = DialogResult.Cancel
		btnCancel.Location = New Point(277, 290)
		btnCancel.Text = "Cancel"
		AcceptButton = btnOK
		CancelButton = btnCancel
		ClientSize = New Size(364, 325)
		Controls.AddRange(New Control() {grpApplication, grpWindowOptions, grpBalloonTipDisplay, btnOK, btnCancel})
		FormBorderStyle = FormBorderStyle.FixedDialog
		HelpButton = True
		Text = "Settings"
		AddHandler btnOK.Click, AddressOf btnOK_Click
	End Sub

End Class
