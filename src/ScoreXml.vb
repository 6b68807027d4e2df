Option Explicit On
Option Strict On


Partial Public Class ScoreXml
	Inherits XmlBuilder

	''' <summary>
	''' Shared ReadOnly, so the value is fixed once for all instances.
	''' </summary>
	Private Shared ReadOnly PMWS_ELEMENT_SCORES As String = ProtocolConstants.SignInElement
	Private Shared ReadOnly PMWS_ELEMENT_SCORE As String = ProtocolConstants.GamertagElement
	Private _scoreText As String

	Public Sub New()
	End Sub

	Public Sub New(ByVal gamertag As String)
		_scoreText = gamertag
	End Sub

	Public Overrides Function GetRootName() As String
		Return PMWS_ELEMENT_SCORES
	End Function

	Protected Overrides Sub WriteBody(ByVal writer As XmlWriter)
		If _scoreText IsNot Nothing Then
			writer.WriteElementString(PMWS_ELEMENT_SCORE, _scoreText)
		End If
	End Sub

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		Return New ScoresResponse(responseXml)
	End Function

End Class
