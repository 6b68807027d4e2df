Option Explicit On
Option Strict On


Partial Public Class ScoreXml
	Inherits XmlBuilder

	''' <summary>
	''' Shared ReadOnly, so the value is fixed once for all instances.
	''' </summary>
	Private Shared ReadOnly _elementName As String = ProtocolConstants.SignInElement
	Private Shared ReadOnly _gamertagElementName As String = ProtocolConstants.GamertagElement
	Private _gamertag As String

	''' <summary>
	''' The parameterless form leaves the gamertag as Nothing, so the request body is empty.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ByVal gamertag As String)
		_gamertag = gamertag
	End Sub

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Protected Overrides Sub WriteBody(ByVal writer As XmlWriter)
		If _gamertag IsNot Nothing Then
			' WriteElementString escapes the gamertag as element text.
			writer.WriteElementString(_gamertagElementName, _gamertag)
		End If
	End Sub

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		Return New ScoresResponse(responseXml)
	End Function

End Class
