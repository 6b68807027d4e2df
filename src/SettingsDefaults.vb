''' <summary>Holds the default values of the application's user preferences.</summary>
Public Class SettingsDefaults

	''' <summary>
	''' Declared as ISettingsStore, so only save can be reached through it.
	''' </summary>
	Private Shared _settings As ISettingsStore = New AppSettings()

	Private Shared ReadOnly validationMessage As String = _
		String.Format(ProtocolConstants.ValidationFormat, MinScoreUpdateDelay, MaxScoreUpdateDelay)

	Public Const MinScoreUpdateDelay As Integer = 10
	Public Const MaxScoreUpdateDelay As Integer = 600

	'''<summary>The default delay between updates of a game's score</summary>
	Public Const ScoreUpdateDelayDefault As String = "30"

	'''<summary>Resetting default preference settings of application</summary>
	Public Const UpgradeSettingsDefault As String = "True"

	'''<summary>Display of TrayIcon when application starts</summary>
	Public Const DisplayTrayIconDefault As String = "True"

	'''<summary>Default value for what should appear in the balloon tip for score
	''' updates</summary>
	Public Const BallonScoreDisplayDefault As String = "1"

	'''<summary>The default value for whether the window should always be topmost</summary>
	Public Const AlwaysOnTopDefault As String = "False"

	Public Const DefaultPageSize As Integer = 25

	Public Const DefaultStepSize As Integer = 5

	Private Shared _statusText As String

	''' <summary>What should appear in the balloon tip for score updates</summary>
	Public Enum BallonScoreDisplay As Integer
		''' <summary>
		''' These numbers are what user settings store; renumbering changes how saved choices and
		''' the "1" default are read.
		''' </summary>
		DISPLAY_NONE = 0
		DISPLAY_END_OF_PERIOD = 1
		DISPLAY_GOALS = 2
	End Enum

	Public Shared Function Settings() As AppSettings
		Return DirectCast(_settings, AppSettings)
	End Function

	Public Shared Function GetGamertag() As String
		Dim gamertag As String = Settings.Gamertag
		Return If(String.IsNullOrEmpty(gamertag), Nothing, gamertag)
	End Function

	Public Shared Sub SetGamertag(ByVal gamertag As String)
		Settings.Gamertag = gamertag
		_settings.save()
	End Sub

	Public Shared Function ValidateScoreUpdateDelay(ByVal text As String) As String
		Dim seconds As Integer
		Return If(Integer.TryParse(text, seconds) AndAlso seconds >= MinScoreUpdateDelay AndAlso seconds <= MaxScoreUpdateDelay, Nothing, validationMessage)
	End Function

End Class
