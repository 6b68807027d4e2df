Option Explicit On
Option Strict On

''' <summary>Holds the state of an error that occurred in the program.</summary>
Public Class ProgramErrorState

	Private _message As String
	Private _title As String
	Private _errorCode As Integer
	Private _action As Integer

	''' <summary>Enumeration determining what the application should do if a critical error
	''' occurs.</summary>
	Public Enum ErrorAction As Integer
		''' <summary>
		''' The brackets are needed because Continue is a Visual Basic keyword.
		''' </summary>
		[CONTINUE] = 0
		HALT_PROGRAM = 1
	End Enum

	Public Sub New(ByVal message As String, ByVal title As String, ByVal action As ErrorAction)
		_message = message
		_title = title
		_action = action
	End Sub

	Public Function GetMessage() As String
		Return _message
	End Function

	Public Function GetTitle() As String
		Return _title
	End Function

	Public Function GetAction() As ErrorAction
		Return CType(_action, ErrorAction)
	End Function

End Class
