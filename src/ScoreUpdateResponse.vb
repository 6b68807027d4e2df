Imports System.Xml

''' <summary>
''' Keeps the raw scores element alongside the ScoreCache built from it.
''' </summary>
Public Class ScoreUpdateResponse
	Inherits StatusResponse

	Private _scoresElement As XmlElement
	Private _hasAlteredScores As Boolean
	Private _scores As ScoreCache

End Class
