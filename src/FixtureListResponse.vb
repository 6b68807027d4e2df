Option Explicit On
Option Strict On

Imports System.Xml

''' <summary>This class represents the fixtures of a single match week</summary>
Public Class FixtureListResponse
	Inherits StatusResponse

	''' <summary>
	''' Reference field, so it stays Nothing until something assigns it.
	''' </summary>
	Private _matchWeekGamesElement As XmlElement

End Class
