Partial Public Class FixtureXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String

	''' <summary>
	''' Public field that stays Nothing until a caller assigns it.
	''' </summary>
	Public Scores As ScoreCache

End Class
