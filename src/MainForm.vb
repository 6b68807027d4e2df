Imports System.Threading

Partial Public Class MainForm

	Private Const LongInterval As Integer = 10
	Private Const ShortInterval As Integer = 5
	Private Shared ReadOnly _titleFormat As String = ProtocolConstants.TitleFormat
	Private Shared ReadOnly _statusFormat As String = ProtocolConstants.StatusFormat
	Private _isClosing As Boolean
	Private _updateCount As Integer
	Private _updateThread As Thread
	''' <summary>
	''' An AutoResetEvent releases one waiter and then resets, so several Sets before a wait count
	''' as one.
	''' </summary>
	Private _updateEvents As AutoResetEvent()
	''' <summary>
	''' In milliseconds, as ShowBalloonTip expects.
	''' </summary>
	Private Const BalloonTipTimeout As Integer = 2500
	Private _shutdownWait As RegisteredWaitHandle

	Private Delegate Sub StatusDelegate(ByVal message As String)

	Private Delegate Sub FixturesDelegate(ByVal newFixtures As FixtureList)

	Private Delegate Sub ScoresDelegate(ByVal alteredScores As KeyedCache)

	Private Sub MainForm_Load()
		Dim settings As AppSettings = SettingsDefaults.Settings
		If Not settings.MainWindowBounds.IsEmpty Then
			Bounds = settings.MainWindowBounds
		End If
		mnuAlwaysOnTop.Checked = settings.AlwaysOnTop
		ApplySettings()
		' A cache read back from the file replaces the in-memory scores; if the read gives
		' Nothing, the existing shared cache stays.
		ScoreRecord.SharedScores = If(StoreHolder.FileStore.readObject(ScoreCache.CacheFileName), ScoreRecord.SharedScores)
		' A pool thread waits once, with no timeout, for the process-wide shutdown event, and
		' OnShutdown then closes the form.
		_shutdownWait = ThreadPool.RegisterWaitForSingleObject(AppInstance.ShutdownEvent, AddressOf OnShutdown, Nothing, Timeout.Infinite, True)
		' The upper bound is APPLICATION_EXITING_INDEX (4), which gives five events, one per
		' UpdateEvent value in order; the updater relies on this when it maps WaitAny's index back
		' to an UpdateEvent.
		_updateEvents = New AutoResetEvent(ScoreUpdater.UpdateEvent.APPLICATION_EXITING_INDEX) {}
		For index As Integer = 0 To _updateEvents.Length - 1
			_updateEvents(index) = New AutoResetEvent(False)
		Next
		' The updater shares this event array and calls back into this form from its own thread.
		_updateThread = New Thread(AddressOf New ScoreUpdater(Me, _updateEvents).Run)
		' As a background thread, the updater does not keep the process alive after the form
		' closes.
		_updateThread.IsBackground = True
		_updateThread.Start()
		ShowFixtures()
	End Sub

	Friend Sub ApplySettings()
		' The delay is in seconds and the timer interval in milliseconds, so 30 becomes 30000.
		tmrUpdate.Interval = SettingsDefaults.Settings.ScoreUpdateDelay * 1000
		tmrUpdate.Start()
		' The tray icon stays shown while the window is hidden, even when the setting turns it
		' off, so a hidden window always has an icon.
		nicTray.Visible = SettingsDefaults.Settings.DisplayTrayIcon OrElse Not Visible
	End Sub

	Private Sub ShowView(ByVal item As ToolStripMenuItem, ByVal showScoresPage As Boolean)
		' Ampersands are removed so that the menu's access-key marker does not appear in the
		' title.
		Text = String.Format(_titleFormat, Application.ProductName, item.Text.Replace("&", ""))
		liveScorePanel.Visible = showScoresPage
		fixturesView.Visible = Not showScoresPage
	End Sub

	Private Sub ShowFixtures()
		ShowView(mnuFixtures, False)
		fixturesView.ShowFixtures()
	End Sub

	Private Sub ShowResults()
		ShowView(mnuResults, False)
		fixturesView.ShowResults()
	End Sub

	Private Sub ShowTable()
		ShowView(mnuTable, False)
		fixturesView.ShowTable()
	End Sub

	Private Sub ShowScoresPage()
		ShowView(mnuScores, True)
		liveScorePanel.ShowScores()
	End Sub

	Private Sub tmrUpdate_Tick()
		' Each tick asks for an active-score update and a game update; while the updater is busy,
		' at most one of each stays pending.
		_updateEvents(ScoreUpdater.UpdateEvent.UPDATE_ACTIVE_GAME_SCORES_EVENT_INDEX).Set()
		_updateEvents(ScoreUpdater.UpdateEvent.UPDATE_GAMES_EVENT_INDEX).Set()
	End Sub

	Private Sub RefreshNow()
		' A manual refresh asks for all scores and a new fixture list, not only for active games.
		_updateEvents(ScoreUpdater.UpdateEvent.UPDATE_ALL_SCORES_EVENT_INDEX).Set()
		_updateEvents(ScoreUpdater.UpdateEvent.UPDATE_FIXTURES_EVENT_INDEX).Set()
	End Sub

	Friend Sub ShowStatus(ByVal message As String)
		' Calls from the updater thread re-enter this method on the UI thread through Invoke,
		' which blocks the updater until the label is set.
		If InvokeRequired Then
			Invoke(New StatusDelegate(AddressOf ShowStatus), message)
		Else
			' Nothing means success and shows the update time; any other value is an error text
			' shown as it is.
			lblStatus.Text = If(message, String.Format(_statusFormat, DateTime.Now))
		End If
	End Sub

	Friend Sub ShowFixtures(ByVal newFixtures As FixtureList)
		If InvokeRequired Then
			Invoke(New FixturesDelegate(AddressOf ShowFixtures), newFixtures)
		Else
			fixturesView.UpdateFixtures(newFixtures)
		End If
	End Sub

	Friend Sub ShowScores(ByVal alteredScores As KeyedCache)
		If InvokeRequired Then
			' Returning after Invoke makes the rest run only once, on the UI thread.
			Invoke(New ScoresDelegate(AddressOf ShowScores), alteredScores)
			Return
		End If
		fixturesView.UpdateScores(alteredScores)
		' Stays NoChange for any other preference, so no game matches and no balloon appears.
		Dim wanted As GameState.GameChanges = GameState.GameChanges.NoChange
		Select Case SettingsDefaults.Settings.BallonScoreDisplayPrefs
			Case SettingsDefaults.BallonScoreDisplay.DISPLAY_GOALS
				wanted = GameState.GameChanges.ScoreChanged
			Case SettingsDefaults.BallonScoreDisplay.DISPLAY_END_OF_PERIOD
				' Either flag qualifies, because the query keeps games whose changes share any bit
				' with wanted; under this preference, a goal alone shows no line.
				wanted = GameState.GameChanges.PeriodChanged Or GameState.GameChanges.StatusChanged
		End Select
		Dim lines As String() = (From game As GameState In alteredScores Let fixture = FixtureRecord.GetFixture(game.EntityId)
								 Where (game.Changes And wanted) <> 0 Select String.Format(ProtocolConstants.ScoreLineFormat,
									fixture.HomeTeam.TeamName, game.HomeScore, game.AwayScore, fixture.AwayTeam.TeamName)).ToArray()
		If lines.Length > 0 Then
			nicTray.BalloonTipTitle = Text
			nicTray.BalloonTipText = String.Join(Environment.NewLine, lines)
			nicTray.ShowBalloonTip(BalloonTipTimeout)
		End If
	End Sub

	Private Sub mnuAlwaysOnTop_CheckedChanged()
		TopMost = mnuAlwaysOnTop.Checked
		SettingsDefaults.Settings.AlwaysOnTop = mnuAlwaysOnTop.Checked
		SettingsDefaults.Settings.save()
	End Sub

	Private Sub mnuSettings_Click()
		Call New SettingsForm(Me).ShowDialog(Me)
	End Sub

	Private Sub mnuAbout_Click()
		Call New AboutForm().ShowDialog(Me)
	End Sub

	Private Sub MainForm_Resize()
		If WindowState = FormWindowState.Minimized AndAlso SettingsDefaults.Settings.MinimiseToSysTray Then
			' Normal while hidden, so that Show brings it back as it was.
			Hide()
			WindowState = FormWindowState.Normal
			nicTray.Visible = True
		End If
	End Sub

	Private Sub RestoreWindow()
		Show()
		Activate()
		' Restoring the window hides the tray icon again unless the setting keeps it shown.
		nicTray.Visible = SettingsDefaults.Settings.DisplayTrayIcon
	End Sub

	Private Sub ExitProgram()
		' Closing goes through the shared event, so every exit ends in OnShutdown.
		AppInstance.ShutdownEvent.Set()
	End Sub

	Private Sub OnShutdown(ByVal state As Object, ByVal timedOut As Boolean)
		' OnShutdown runs on a pool thread, so Close is posted to the UI thread with BeginInvoke.
		BeginInvoke(New MethodInvoker(AddressOf Close))
	End Sub

	Private Sub MainForm_FormClosing()
		' Tells the updater loop to exit before the form goes away.
		_updateEvents(ScoreUpdater.UpdateEvent.APPLICATION_EXITING_INDEX).Set()
		_shutdownWait.Unregister(Nothing)
		Dim settings As AppSettings = SettingsDefaults.Settings
		' When the window is minimised or maximised, RestoreBounds gives its normal-state bounds,
		' so the next start reopens it there.
		settings.MainWindowBounds = If(WindowState = FormWindowState.Normal, Bounds, RestoreBounds)
		settings.save()
		' Saving the shared score cache lets MainForm_Load read it back on the next start.
		StoreHolder.FileStore.writeObject(ScoreCache.CacheFileName, ScoreRecord.SharedScores)
		nicTray.Visible = False
	End Sub

End Class
