' User-scoped preferences kept through the .NET ApplicationSettingsBase store. Each property reads
' and writes the base indexer under its own name, and its default is given as a string, mostly
' from SettingsDefaults constants, which is converted to the property's type. Setters change only
' the in-memory values. Those values persist when save is called, as SettingsDefaults does through
' the ISettingsStore interface.
Option Explicit On
Option Strict On

Imports System.Configuration

''' <summary>The AppSettings class presents an interface to methods used to manage the 
''' various preferences available in the application.</summary>
<SettingsGroupName("ApplicationSettings")> _
Public NotInheritable Class AppSettings
	Inherits ApplicationSettingsBase
	Implements ISettingsStore

	''' <summary>
	''' The stored default of 30 lies inside the 10 to 600 range that
	''' SettingsDefaults.ValidateScoreUpdateDelay checks, but this setter itself enforces no range.
	''' </summary>
	<UserScopedSetting()> _
	<DefaultSettingValue(SettingsDefaults.ScoreUpdateDelayDefault)> _
	Public Property ScoreUpdateDelay() As Integer
		Get
			' NameOf ties the settings key to the property name, so renaming a property also
			' changes the key its saved value is looked up under.
			Return CInt(Me(NameOf(ScoreUpdateDelay)))
		End Get
		Set(ByVal value As Integer)
			Me(NameOf(ScoreUpdateDelay)) = value
		End Set
	End Property

	<UserScopedSetting()> _
	<DefaultSettingValue(SettingsDefaults.UpgradeSettingsDefault)> _
	Public Property UpgradeSettings() As Boolean
		Get
			Return CBool(Me(NameOf(UpgradeSettings)))
		End Get
		Set(ByVal value As Boolean)
			Me(NameOf(UpgradeSettings)) = value
		End Set
	End Property

	<DefaultSettingValue(SettingsDefaults.DisplayTrayIconDefault)> _
	<UserScopedSetting()> _
	Public Property DisplayTrayIcon() As Boolean
		Get
			Return CBool(Me(NameOf(DisplayTrayIcon)))
		End Get
		Set(ByVal value As Boolean)
			Me(NameOf(DisplayTrayIcon)) = value
		End Set
	End Property

	<UserScopedSetting()> _
	<DefaultSettingValue("True")> _
	Public Property MinimiseToSysTray() As Boolean
		Get
			Return CBool(Me(NameOf(MinimiseToSysTray)))
		End Get
		Set(ByVal value As Boolean)
			Me(NameOf(MinimiseToSysTray)) = value
		End Set
	End Property

	''' <summary>
	''' The default string "1" converts to BallonScoreDisplay value 1, which is
	''' DISPLAY_END_OF_PERIOD.
	''' </summary>
	<UserScopedSetting()> _
	<DefaultSettingValue(SettingsDefaults.BallonScoreDisplayDefault)> _
	Public Property BallonScoreDisplayPrefs() As SettingsDefaults.BallonScoreDisplay
		Get
			Return CType(Me(NameOf(BallonScoreDisplayPrefs)), SettingsDefaults.BallonScoreDisplay)
		End Get
		Set(ByVal value As SettingsDefaults.BallonScoreDisplay)
			Me(NameOf(BallonScoreDisplayPrefs)) = value
		End Set
	End Property

	<DefaultSettingValue(SettingsDefaults.AlwaysOnTopDefault)> _
	<UserScopedSetting()> _
	Public Property AlwaysOnTop() As Boolean
		Get
			Return CBool(Me(NameOf(AlwaysOnTop)))
		End Get
		Set(ByVal value As Boolean)
			Me(NameOf(AlwaysOnTop)) = value
		End Set
	End Property

	<DefaultSettingValue("")> _
	<UserScopedSetting()> _
	Public Property MainWindowBounds() As Rectangle
		Get
			Return CType(Me(NameOf(MainWindowBounds)), Rectangle)
		End Get
		Set(ByVal value As Rectangle)
			Me(NameOf(MainWindowBounds)) = value
		End Set
	End Property

	<UserScopedSetting()> _
	Public Property Gamertag() As String
		Get
			Return CStr(Me(NameOf(Gamertag)))
		End Get
		Set(ByVal value As String)
			Me(NameOf(Gamertag)) = value
		End Set
	End Property

	''' <summary>Commits the current state of the properties to the data backing.</summary>
	Public Shadows Sub save() Implements ISettingsStore.save
		' Forwards to ApplicationSettingsBase.Save, which writes the user-scoped values; setter
		' changes not saved this way are gone once the program exits.
		MyBase.Save()
	End Sub

End Class
