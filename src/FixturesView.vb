Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>Represents a tabulated view of fixtures and results.</summary>
Partial Public Class FixturesView

#Region "Member variables"

	Private Shared ReadOnly _columnFormat As String
	''' <summary>
	''' As a Const, HighlightChanges cannot be switched at run time.
	''' </summary>
	Private Const HighlightChanges As Boolean = True
	Private Shared ReadOnly _highlightColour As Color
	Private Const HighlightSeconds As Integer = 5
	Private Const FirstScoreColumn As Integer = 1
	Private _isUpdating As Boolean
	Private _fixtures As FixtureList

#Region "Delegates"

	''' <summary>
	''' java.util.ArrayList is untyped, so the type of each row element is not checked at compile
	''' time.
	''' </summary>
	Private Delegate Sub UpdateRowsHandler(ByVal affectedRows As java.util.ArrayList, ByVal colour As Color)

#End Region

#End Region

End Class
