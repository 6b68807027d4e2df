Partial Public Class SettingsForm

	Private _mainForm As MainForm

	Public Sub New(ByVal mainForm As MainForm)
		InitializeComponent()
		_mainForm = mainForm
		prefsBindingSource.DataSource = SettingsDefaults.Settings
		' The stored preference indexes the array directly, so a value outside 0 to 2 throws here.
		BalloonOptions()(SettingsDefaults.Settings.BallonScoreDisplayPrefs).Checked = True
	End Sub

	' In the order of BallonScoreDisplay.
	Private Function BalloonOptions() As RadioButton()
		Return {optBalloonTipDisplayNone, optBalloonTipEndOfPeriodScores, optBalloonTipScoresOnly}
	End Function

	Private Sub btnOK_Click()
		lblValidScoreDelayValue.Text = SettingsDefaults.ValidateScoreUpdateDelay(txtScoreUpdateDelay.Text)
		' A non-empty message means the delay text was rejected; the dialog stays open and shows
		' the message.
		If lblValidScoreDelayValue.Text.Length > 0 Then
			Return
		End If
		Dim settings As AppSettings = SettingsDefaults.Settings
		settings.ScoreUpdateDelay = CInt(txtScoreUpdateDelay.Text)
		settings.DisplayTrayIcon = chkDisplayTrayIcon.Checked
		settings.MinimiseToSysTray = chkMinimiseToSysTray.Checked
		' FindIndex gives the position of the checked button, which is stored as the enum value.
		settings.BallonScoreDisplayPrefs = CType(Array.FindIndex(BalloonOptions(), Function(o) o.Checked), SettingsDefaults.BallonScoreDisplay)
		settings.save()
		' ApplySettings restarts the update timer with the new delay and updates the tray icon.
		_mainForm.ApplySettings()
		DialogResult = DialogResult.OK
	End Sub

End Class
