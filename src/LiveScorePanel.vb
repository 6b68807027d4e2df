Partial Public Class LiveScorePanel

	''' <summary>
	''' MinRefreshSeconds has to stay at or below MaxRefreshSeconds.
	''' </summary>
	Private Const MinRefreshSeconds As Integer = 30
	Private Const MaxRefreshSeconds As Integer = 60
	Private Shared ReadOnly _pageAddress As String = ConfigurationManager.AppSettings(ProtocolConstants.ScoresPageUrlKey)
	Private _secondsElapsed As Integer
	Private _isLoaded As Boolean

	Public Sub ShowScores()
		' The page is loaded only on the first show; later shows just restart the timer.
		If Not _isLoaded Then
			wbrScores.Navigate(_pageAddress)
		End If
		tmrRefresh.Start()
	End Sub

	Private Sub tmrRefresh_Tick()
		' The timer stops once the panel is hidden, so refreshing resumes only when ShowScores
		' restarts it.
		tmrRefresh.Enabled = Visible
		_secondsElapsed += 1
		' The configured delay is clamped to between 30 and 60 ticks: 10 gives 30, 45 stays 45,
		' and 90 gives 60.
		If _secondsElapsed >= Math.Min(Math.Max(SettingsDefaults.Settings.ScoreUpdateDelay, MinRefreshSeconds), MaxRefreshSeconds) Then
			_secondsElapsed = 0
			wbrScores.Navigate(_pageAddress)
		End If
	End Sub

	Private Sub wbrScores_Navigating()
		lblStatus.Text = ProtocolConstants.LoadingText
		picLoading.Visible = True
	End Sub

	Private Sub wbrScores_DocumentCompleted()
		_isLoaded = True
		lblStatus.Text = String.Format(ProtocolConstants.PageLoadedFormat, DateTime.Now)
		picLoading.Visible = False
	End Sub

End Class
