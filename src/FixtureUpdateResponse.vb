Option Explicit On
Option Strict On

Imports System.Xml

''' <summary>This class represents the fixtures (or results) in a single match week</summary>
Public Class FixtureUpdateResponse
	Inherits StatusResponse

	Private _matchWeekNumber As Integer

	Private _matchWeekElement As XmlElement

	Private _hasAlteredGames As Boolean

	''' <summary>
	''' Holds a FixtureList alongside the raw element and the week number.
	''' </summary>
	Private _matchWeek As FixtureList

End Class
