Imports System.Xml

''' <summary>
''' Keeps the raw scores element alongside the ScoreCache built from it.
''' </summary>
Public Class ScoreUpdateResponse
	Inherits StatusResponse

	Private _scoresElement As XmlElement
	Private _hasAlteredScores As Boolean
	Private _scores As ScoreCache

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_scores = New ScoreCache()
		_scoresElement = GetPayload(ProtocolConstants.ScoresElement)
		For Each element As XmlElement In _scoresElement.GetElementsByTagName(ProtocolConstants.GameElement)
			' Parsing also updates the shared GameState of every game, including unchanged ones
			' that are not kept here.
			Dim game As GameState = GameState.FromElement(element)
			' Only games whose score, period or status differ from their last reading go into the
			' cache; a game seen for the first time reports no change and is left out.
			If game.Changes <> GameState.GameChanges.NoChange Then
				_scores.Add(game)
				_hasAlteredScores = True
			End If
		Next
	End Sub

	Public Function HasAlteredScores() As Boolean
		Return _hasAlteredScores
	End Function

	Public Function GetScores() As ScoreCache
		Return _scores
	End Function

End Class
