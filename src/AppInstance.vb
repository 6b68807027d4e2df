''' <summary>
''' Runs the application only when this process both newly creates the named mutex and binds the
''' configured loopback port, and it holds the mutex while MainForm runs. Before the form starts, it
''' creates the process-wide shutdown event and, when the settings are flagged, upgrades them once
''' and saves the cleared flag.
''' </summary>
Public Class AppInstance

	''' <summary>
	''' Shared, so a single shutdown event serves the whole process.
	''' </summary>
	Public Shared ReadOnly MutexName As String = ProtocolConstants.MutexName
	Public Shared ShutdownEvent As System.Threading.EventWaitHandle

	<STAThread()> _
	Public Shared Sub Main()
		Dim createdNew As Boolean
		Using instanceMutex As New System.Threading.Mutex(True, MutexName, createdNew)
			Dim instancePort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, _
				CInt(ConfigurationManager.AppSettings(ProtocolConstants.InstancePortKey)))
			Try
				instancePort.Start()
			Catch ex As Net.Sockets.SocketException
				' A port that is already in use counts as another instance, even when the mutex
				' was newly created.
				createdNew = False
			End Try
			If Not createdNew Then
				Return
			End If
			ShutdownEvent = New System.Threading.ManualResetEvent(False)
			Dim settings As AppSettings = SettingsDefaults.Settings
			If settings.UpgradeSettings Then
				settings.Upgrade()
				settings.UpgradeSettings = False
				settings.save()
			End If
			Application.EnableVisualStyles()
			Application.Run(New MainForm())
		End Using
	End Sub

End Class
