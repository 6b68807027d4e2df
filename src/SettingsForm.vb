Partial Public Class SettingsForm

	Private _mainForm As MainForm

	Public Sub New(ByVal mainForm As MainForm)
		InitializeComponent()
		_mainForm = mainForm
		prefsBindingSource.DataSource = SettingsDefaults.Settings
		Dim prefs As SettingsDefaults.BallonScoreDisplay = SettingsDefaults.Settings.BallonScoreDisplayPrefs
		optBalloonTipDisplayNone.Checked = prefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_NONE
		optBalloonTipEndOfPeriodScores.Checked = prefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_END_OF_PERIOD
		optBalloonTipScoresOnly.Checked = prefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_GOALS
	End Sub

	Private Sub btnOK_Click()
		lblValidScoreDelayValue.Text = SettingsDefaults.ValidateScoreUpdateDelay(txtScoreUpdateDelay.Text)
		If lblValidScoreDelayValue.Text.Length > 0 Then
			txtScoreUpdateDelay.Focus()
			Return
		End If
		Dim settings As AppSettings = SettingsDefaults.Settings
		settings.ScoreUpdateDelay = CInt(txtScoreUpdateDelay.Text)
		settings.DisplayTrayIcon = chkDisplayTrayIcon.Checked
		settings.MinimiseToSysTray = chkMinimiseToSysTray.Checked
		If optBalloonTipScoresOnly.Checked Then
			settings.BallonScoreDisplayPrefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_GOALS
		ElseIf optBalloonTipEndOfPeriodScores.Checked Then
			settings.BallonScoreDisplayPrefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_END_OF_PERIOD
		Else
			settings.BallonScoreDisplayPrefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_NONE
		End If
		settings.save()
		_mainForm.ApplySettings()
		DialogResult = DialogResult.OK
	End Sub

End Class
