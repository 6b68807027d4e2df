Public Class AppInstance

	''' <summary>
	''' Shared, so a single shutdown event serves the whole process.
	''' </summary>
	Public Shared ReadOnly MutexName As String
	Public Shared ShutdownEvent As System.Threading.EventWaitHandle

End Class
