Partial Public Class MatchXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String

	''' <summary>
	''' Compile-time constants, so callers embed these values when they compile.
	''' </summary>
	Public Const TypeOne As Integer = 1
	Public Const TypeTwo As Integer = 2

	Public MatchId As Integer
	Public MatchName As String
	Public MatchDate As java.util.Date
	Public Fixtures As FixtureList

End Class
