Public Class StoreAndSettingsTests

	<Fact>
	Public Sub BinaryFileStoreWritesAndReadsCompressed()
		Dim store As New BinaryFileStore(Path.GetTempPath())
		store.writeObject("store-test", "kept")
		Assert.Equal("kept", store.readObject("store-test"))
		Assert.NotEqual(0, File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "store-test"))(0))
		Assert.Null(store.readObject("no-such-file"))
		Assert.Throws(Of java.lang.IllegalArgumentException)(Sub() store.writeObject(Nothing, "x"))
	End Sub

	<Fact>
	Public Sub EveryAppSettingKeepsItsValue()
		Dim settings As New AppSettings()
		settings.ScoreUpdateDelay = 45
		settings.UpgradeSettings = False
		settings.DisplayTrayIcon = False
		settings.MinimiseToSysTray = False
		settings.BallonScoreDisplayPrefs = SettingsDefaults.BallonScoreDisplay.DISPLAY_GOALS
		settings.AlwaysOnTop = True
		settings.MainWindowBounds = New Rectangle(1, 2, 300, 400)
		settings.Gamertag = "Kept"
		settings.save()
		Dim reread As New AppSettings()
		Assert.Equal("45 False False False DISPLAY_GOALS True {X=1,Y=2,Width=300,Height=400} Kept", String.Join(" ", reread.ScoreUpdateDelay, reread.UpgradeSettings,
			reread.DisplayTrayIcon, reread.MinimiseToSysTray, reread.BallonScoreDisplayPrefs, reread.AlwaysOnTop, reread.MainWindowBounds, reread.Gamertag))
	End Sub

End Class
