''' <summary>
''' Checks that BinaryFileStore writes an object to a file in the temp folder and reads it back,
''' together with its failing cases. It also checks that every AppSettings property keeps its value
''' through save and a newly made AppSettings.
''' </summary>
Public Class StoreAndSettingsTests

	<Fact>
	Public Sub BinaryFileStoreWritesAndReadsCompressed()
		Dim store As New BinaryFileStore(Path.GetTempPath())
		store.writeObject("store-test", "kept")
		Assert.Equal("kept", store.readObject("store-test"))
		Assert.NotEqual(0, File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "store-test"))(0))
		' A missing file reads as Nothing rather than throwing.
		Assert.Null(store.readObject("no-such-file"))
		Assert.Throws(Of java.lang.IllegalArgumentException)(Sub() store.writeObject(Nothing, "x"))
		Assert.Throws(Of Runtime.Serialization.SerializationException)(Sub() store.writeObject("store-test", store))
		' A missing folder surfaces as .NET's DirectoryNotFoundException, not as
		' java.io.IOException.
		Assert.Throws(Of DirectoryNotFoundException)(Sub() store.writeObject("no-dir/x", "x"))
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
		settings.MainWindowBounds = New Rectangle(10, 20, 600, 400)
		settings.Gamertag = "Kept"
		settings.save()
		' A new instance is made so the assert checks the stored values, not the ones just set in
		' memory.
		settings = New AppSettings()
		Assert.Equal("45 False False False DISPLAY_GOALS True {X=10,Y=20,Width=600,Height=400} Kept", String.Join(" ", settings.ScoreUpdateDelay, settings.UpgradeSettings,
			settings.DisplayTrayIcon, settings.MinimiseToSysTray, settings.BallonScoreDisplayPrefs, settings.AlwaysOnTop, settings.MainWindowBounds, settings.Gamertag))
	End Sub

End Class
