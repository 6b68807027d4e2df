' Reads the sign-in payload of a reply. GetGamertag returns the text of the gamertag child, or
' Nothing when that child is absent.
Imports System.Xml

Public Class ScoresResponse
	Inherits StatusResponse

	Private _scoresElement As XmlElement

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_scoresElement = GetPayload(ProtocolConstants.SignInElement)
	End Sub

	Public Function GetGamertag() As String
		Return _scoresElement(ProtocolConstants.GamertagElement)?.InnerText
	End Function

End Class
