Imports System.Xml.Linq

Public Class WindowTests

	<Fact>
	Public Sub SecondStartEndsAtOnce()
		Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe")
		' The first copy gets five seconds to start. The second must then exit within ten seconds
		' while the first keeps running.
		Using first As Process = Process.Start("mono", exe)
			Threading.Thread.Sleep(5000)
			Assert.True(Process.Start("mono", exe).WaitForExit(10000))
			Assert.False(first.HasExited)
			first.Kill()
		End Using
	End Sub

	<Fact>
	Public Sub MainWindowShowsEachViewAndExitSavesBoundsAndCache()
		' With this set, minimizing hides the form, which the later wait for Not form.Visible
		' relies on.
		SettingsDefaults.Settings.MinimiseToSysTray = True
		StartService()
		Dim form As MainForm = ShowMainForm()
		' This is game 2, in play: home Beta 1, 0 Gamma, with the kickoff shown as 12/12/2026 and
		' 30 minutes as 30'.
		Assert.Equal("Beta 1 0 Gamma 12/12/2026 30'", String.Join(" ", Rows(form)(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
		Field(form, "mnuResults").PerformClick()
		Assert.Equal("Alpha", Rows(form).Single().Text)
		Field(form, "btnTable").PerformClick()
		' Alpha has 3 points, and Beta and Gamma have 0 each and follow by name.
		Assert.Equal("Alpha,Beta,Gamma", String.Join(",", Rows(form).Select(Function(r) r.Text)))
		Field(form, "btnScores").PerformClick()
		Assert.True(Field(form, "liveScorePanel").Visible And Field(Field(form, "liveScorePanel"), "tmrRefresh").Enabled)
		Dim onTop As Boolean = form.TopMost
		Field(form, "mnuAlwaysOnTop").PerformClick()
		Assert.Equal(Not onTop, form.TopMost And Field(form, "mnuAlwaysOnTop").Checked And New AppSettings().AlwaysOnTop)
		form.WindowState = FormWindowState.Minimized
		WaitFor(Function() Not form.Visible)
		Field(form, "cmsRestore").PerformClick()
		WaitFor(Function() form.Visible)
		' The size is set to a known value before Bounds is read, so the bounds saved at exit can
		' be compared exactly.
		form.Size = New Size(600, 400)
		Dim bounds As Rectangle = form.Bounds
		Field(form, "mnuExit").PerformClick()
		WaitFor(Function() form.IsDisposed)
		Assert.Equal(bounds, New AppSettings().MainWindowBounds)
		' The cache written at exit is keyed by team short name, so C gives Gamma.
		Assert.Equal("Gamma", CObj(CType(StoreHolder.FileStore.readObject(ScoreCache.CacheFileName), ScoreCache)("C")).TeamName)
		StopService()
		' With the service stopped, a new form's fixtures view shows its message panel.
		form = ShowMainForm()
		Assert.True(Field(Field(form, "fixturesView"), "pnlMessage").Visible)
		form.Close()
	End Sub

	''' <summary>
	''' Per these cases, setting 2 tells of the changed score in either period, 1 only in period 2,
	''' and 0 never.
	''' </summary>
	<Theory>
	<InlineData(2, "1", "Beta 2 - 0 Gamma")>
	<InlineData(1, "1", "")>
	<InlineData(1, "2", "Beta 2 - 0 Gamma")>
	<InlineData(0, "2", "")>
	Public Sub RefreshHighlightsChangesAndTellsOfThemAsTheBalloonSettingAsks(ByVal prefs As Integer, ByVal period As String, ByVal balloon As String)
		SettingsDefaults.Settings.BallonScoreDisplayPrefs = prefs
		Dim data As XElement = TestData()
		StartService(data)
		Dim form As MainForm = ShowMainForm()
		data.<game>(1).@homeScore = "2"
		data.<game>(1).@period = period
		data.Save(DataFile)
		Field(form, "btnRefresh").PerformClick()
		' The changed row is marked gold, and waiting for that lets the refreshed data arrive
		' before the asserts run.
		WaitFor(Function() Rows(form)(0).BackColor = Color.Gold)
		Assert.Equal("2", Rows(form)(0).SubItems(1).Text)
		Assert.Equal(balloon, Field(form, "nicTray").BalloonTipText)
		form.Close()
	End Sub

	<Fact>
	Public Sub SettingsRefuseABadDelayCancelOrSaveAndAboutShowsTheAssembly()
		Dim form As New MainForm()
		Dim settingsForm As New SettingsForm(form)
		settingsForm.Show()
		Field(settingsForm, "txtScoreUpdateDelay").Text = "5"
		Field(settingsForm, "btnOK").PerformClick()
		' 5 lies below the allowed range of 10 to 600, so OK shows this text.
		Assert.Equal("Enter whole seconds from 10 to 600.", Field(settingsForm, "lblValidScoreDelayValue").Text)
		Field(settingsForm, "btnCancel").PerformClick()
		Assert.NotEqual(5, New AppSettings().ScoreUpdateDelay)
		settingsForm = New SettingsForm(form)
		settingsForm.Show()
		Field(settingsForm, "txtScoreUpdateDelay").Text = "20"
		Field(settingsForm, "optBalloonTipDisplayNone").Checked = True
		Field(settingsForm, "btnOK").PerformClick()
		' 20 seconds are saved and set on the update timer as 20000 milliseconds.
		Assert.Equal("20 DISPLAY_NONE 20000", String.Join(" ", New AppSettings().ScoreUpdateDelay, New AppSettings().BallonScoreDisplayPrefs, Field(form, "tmrUpdate").Interval))
		Dim about As New AboutForm()
		about.Show()
		Assert.Equal("Live Scores Version 1.0.0.0", Field(about, "lblTitle").Text & " " & Field(about, "lblVersion").Text)
	End Sub

End Class
