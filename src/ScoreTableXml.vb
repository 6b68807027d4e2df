Partial Public Class ScoreTableXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String

	''' <summary>
	''' Public field that stays Nothing until a caller fills it.
	''' </summary>
	Public Columns As Integer()

End Class
