' Stand-in for J#'s java.lang exceptions: Java's Throwable is a .NET Exception.
Namespace java.lang

	Public Class Exception
		Inherits System.Exception

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal cause As System.Exception)
			MyBase.New(message, cause)
		End Sub

	End Class

	Public Class RuntimeException
		Inherits Exception

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

	End Class

	Public Class IllegalArgumentException
		Inherits RuntimeException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

	End Class

End Namespace
