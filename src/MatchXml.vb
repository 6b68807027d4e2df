Partial Public Class MatchXml
	Inherits XmlBuilder

	Private Shared ReadOnly _elementName As String = ProtocolConstants.MatchElement

	''' <summary>
	''' Compile-time constants, so callers embed these values when they compile.
	''' </summary>
	Public Const TypeOne As Integer = 1
	Public Const TypeTwo As Integer = 2

	Public MatchId As Integer
	Public MatchName As String
	Public MatchDate As java.util.Date
	Public Fixtures As FixtureList

	Public Overrides Function GetRootName() As String
		Return _elementName
	End Function

	Protected Overrides Sub WriteBody(ByVal writer As XmlWriter)
		' With Fixtures unset, the body is empty.
		If Fixtures IsNot Nothing Then
			For Each fixture As FixtureRecord In Fixtures
				' Each fixture's game state is written, not the fixture itself, through the
				' inherited WriteGame.
				WriteGame(writer, fixture.Game)
			Next
		End If
	End Sub

	Public Overrides Function ParseResponse(ByVal responseXml As String) As StatusResponse
		' Replies are parsed as fixture updates, which ScoreUpdater checks for altered games.
		Return New FixtureUpdateResponse(responseXml)
	End Function

End Class
