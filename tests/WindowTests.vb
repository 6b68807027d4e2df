Imports System.Xml.Linq

Public Class WindowTests

	<Fact>
	Public Sub SecondStartEndsAtOnce()
		Dim exe As String = """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe") & """"
		Using first As Process = Process.Start("mono", exe)
			Threading.Thread.Sleep(3000)
			Assert.True(Process.Start("mono", exe).WaitForExit(10000))
			Assert.False(first.HasExited)
			first.Kill()
		End Using
	End Sub

	<Fact>
	Public Sub ViewsFillTheListFromTheService()
		StartService()
		Dim form As MainForm = ShowMainForm()
		Assert.Equal("Beta 1 0 Gamma 12/12/2026 30'", String.Join(" ", Rows(form)(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
		Click(form, "mnuResults")
		Assert.Equal("Alpha", Rows(form).Single().Text)
		Click(form, "btnTable")
		Assert.Equal("Alpha,Beta,Gamma", String.Join(",", Rows(form).Select(Function(r) r.Text)))
		form.Close()
		StopService()
		form = ShowMainForm()
		Assert.True(Field(Of Panel)(Field(Of FixturesView)(form, "fixturesView"), "pnlMessage").Visible)
		form.Close()
	End Sub

	<Theory>
	<InlineData(SettingsDefaults.BallonScoreDisplay.DISPLAY_GOALS, "1", "Beta 2 - 0 Gamma")>
	<InlineData(SettingsDefaults.BallonScoreDisplay.DISPLAY_END_OF_PERIOD, "1", "")>
	<InlineData(SettingsDefaults.BallonScoreDisplay.DISPLAY_END_OF_PERIOD, "2", "Beta 2 - 0 Gamma")>
	<InlineData(SettingsDefaults.BallonScoreDisplay.DISPLAY_NONE, "2", "")>
	Public Sub RefreshHighlightsChangesAndTellsOfThemAsAsked(ByVal prefs As SettingsDefaults.BallonScoreDisplay, ByVal period As String, ByVal balloon As String)
		SettingsDefaults.Settings.BallonScoreDisplayPrefs = prefs
		Dim data As XElement = TestData()
		StartService(data)
		Dim form As MainForm = ShowMainForm()
		data.<game>(1).@homeScore = "2"
		data.<game>(1).@period = period
		data.Save(DataFile)
		Click(form, "btnRefresh")
		WaitFor(Function() Rows(form)(0).BackColor = Color.Gold)
		Assert.Equal("2", Rows(form)(0).SubItems(1).Text)
		Assert.Equal(Color.Gold, Rows(form)(0).BackColor)
		Assert.Equal(balloon, Field(Of NotifyIcon)(form, "nicTray").BalloonTipText)
		form.Close()
	End Sub

	<Fact>
	Public Sub ExitSavesBoundsAndScoreCache()
		StartService()
		Dim form As MainForm = ShowMainForm()
		form.Bounds = New Rectangle(10, 20, 600, 400)
		Click(form, "mnuExit")
		WaitFor(Function() form.IsDisposed)
		Assert.Equal(New Rectangle(10, 20, 600, 400), New AppSettings().MainWindowBounds)
		Assert.Equal("Gamma", DirectCast(DirectCast(StoreHolder.FileStore.readObject(ScoreCache.CacheFileName), ScoreCache)("C"), ScoreRecord).TeamName)
	End Sub

	<Fact>
	Public Sub SettingsRefuseABadDelayCancelAndSaveOnOk()
		Dim form As New MainForm()
		Dim settingsForm As New SettingsForm(form)
		settingsForm.Show()
		Field(Of TextBox)(settingsForm, "txtScoreUpdateDelay").Text = "5"
		Click(settingsForm, "btnOK")
		Assert.Equal("Enter whole seconds from 10 to 600.", Field(Of Label)(settingsForm, "lblValidScoreDelayValue").Text)
		Click(settingsForm, "btnCancel")
		Assert.NotEqual(5, New AppSettings().ScoreUpdateDelay)
		settingsForm = New SettingsForm(form)
		settingsForm.Show()
		Field(Of TextBox)(settingsForm, "txtScoreUpdateDelay").Text = "20"
		Field(Of RadioButton)(settingsForm, "optBalloonTipDisplayNone").Checked = True
		Click(settingsForm, "btnOK")
		Assert.Equal(20, New AppSettings().ScoreUpdateDelay)
		Assert.Equal(SettingsDefaults.BallonScoreDisplay.DISPLAY_NONE, New AppSettings().BallonScoreDisplayPrefs)
		Assert.Equal(20000, Field(Of Timer)(form, "tmrUpdate").Interval)
	End Sub

	<Fact>
	Public Sub AboutShowsTitleAndVersion()
		Dim about As New AboutForm()
		about.Show()
		Assert.Equal("Live Scores Version 1.0.0.0", Field(Of Label)(about, "lblTitle").Text & " " & Field(Of Label)(about, "lblVersion").Text)
	End Sub

End Class
