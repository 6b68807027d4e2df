<Serializable()> _
Public Class ScoreRecord
	Inherits ScoredEntity

	''' <summary>
	''' Public and Shared, so one ScoreCache is visible to every record and caller.
	''' </summary>
	Public Shared SharedScores As ScoreCache
	Private _teamName As String
	Private _shortName As String

End Class
