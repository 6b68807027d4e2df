Partial Public Class ResultXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String

	''' <summary>
	''' Public field that stays Nothing until a caller fills it.
	''' </summary>
	Public ResultValues As Integer()

End Class
