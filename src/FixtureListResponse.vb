' Parses a reply whose payload is the fixtures element into a FixtureList. The list is built once
' in the constructor, and GetFixtures returns that same list on every call.
Option Explicit On
Option Strict On

Imports System.Xml

''' <summary>This class represents the fixtures of a single match week</summary>
Public Class FixtureListResponse
	Inherits StatusResponse

	Private _matchWeekGamesElement As XmlElement

	Private _fixtures As FixtureList

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_matchWeekGamesElement = GetPayload(ProtocolConstants.FixturesElement)
		_fixtures = FixtureList.FromElement(_matchWeekGamesElement)
	End Sub

	Public Function GetFixtures() As FixtureList
		Return _fixtures
	End Function

End Class
