Partial Public Class SettingsForm

	Private _mainForm As MainForm

End Class
