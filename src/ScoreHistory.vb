Public Class ScoreHistory
	Inherits ScoredEntity

	''' <summary>
	''' Shared, so every ScoreHistory instance sees the same cache.
	''' </summary>
	Private Shared _history As KeyedCache
	Private _teamName As String
	Private _description As String
	Private _score As Integer
	Private _record As ScoreRecord

End Class
