Option Explicit On
Option Strict On

''' <summary>Allows for settings to be saved.</summary>	
Public Interface ISettingsStore

	''' <summary>Commits the current state of the properties to the data backing.</summary>					
	Sub save()

End Interface
