Partial Public Class FixtureXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String = ProtocolConstants.ScoresElement

	''' <summary>
	''' Public field that stays Nothing until a caller assigns it.
	''' </summary>
	Public Scores As ScoreCache

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Protected Overrides Sub WriteBody(ByVal writer As XmlWriter)
		If Scores IsNot Nothing Then
			' Each game is written through the inherited WriteGame, in whatever order ScoreCache
			' yields them.
			For Each game As GameState In Scores
				WriteGame(writer, game)
			Next
		End If
	End Sub

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		' Replies are parsed as score updates, which keep only the games whose state changed since
		' the last reading.
		Return New ScoreUpdateResponse(responseXml)
	End Function

End Class
