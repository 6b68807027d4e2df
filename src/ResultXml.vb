' Request builder for results: the root is an empty results element, and replies are parsed as
' ResultsResponse.
Partial Public Class ResultXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String = ProtocolConstants.ResultsElement

	Public ResultValues As Integer()

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		Return New ResultsResponse(responseXml)
	End Function

End Class
