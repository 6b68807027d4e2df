' Request builder for the score table: it writes an empty table element under the request root and
' parses replies as TableResponse.
Partial Public Class ScoreTableXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String = ProtocolConstants.TableElement

	Public Columns As Integer()

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		Return New TableResponse(responseXml)
	End Function

End Class
