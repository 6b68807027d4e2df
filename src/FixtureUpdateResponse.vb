' Parses a reply whose payload is the match element into a FixtureList and records whether that
' list holds any games.
Option Explicit On
Option Strict On

Imports System.Xml

''' <summary>This class represents the fixtures (or results) in a single match week</summary>
Public Class FixtureUpdateResponse
	Inherits StatusResponse

	Private _matchWeekNumber As Integer

	Private _matchWeekElement As XmlElement

	Private _hasAlteredGames As Boolean

	Private _matchWeek As FixtureList

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_matchWeekElement = GetPayload(ProtocolConstants.MatchElement)
		_matchWeek = FixtureList.FromElement(_matchWeekElement)
		' True when the parsed list holds at least one game; nothing here compares the games with
		' any earlier state.
		_hasAlteredGames = _matchWeek.Count > 0
	End Sub

	Public Function HasAlteredGames() As Boolean
		Return _hasAlteredGames
	End Function

	Public Function GetMatchWeek() As FixtureList
		Return _matchWeek
	End Function

End Class
