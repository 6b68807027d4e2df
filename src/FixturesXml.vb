' Builds a request whose body is an empty fixtures element, since WriteBody is not overridden, and
' parses the reply as a FixtureListResponse.
Option Explicit On
Option Strict On




Partial Public Class FixturesXml
	Inherits XmlBuilder


	Private Shared ReadOnly _elementName As String = ProtocolConstants.FixturesElement

	Public ScoreValues As Integer()

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		Return New FixtureListResponse(responseXml)
	End Function

End Class
