Public Class GameState
	Inherits ScoredEntity

	Private Shared _games As KeyedCache
	Private _homeScore As Integer
	Private _awayScore As Integer
	Private _period As Integer
	Private _status As Integer
	Private _minutes As Integer
	Private _isActive As Boolean
	Private _isFinished As Boolean
	Private _changes As GameChanges

	''' <summary>
	''' Powers of two combine: ScoreChanged Or StatusChanged gives 5, tested bit by bit.
	''' </summary>
	<Flags()> _
	Public Enum GameChanges As Integer
		NoChange = 0
		ScoreChanged = 1
		PeriodChanged = 2
		StatusChanged = 4
	End Enum

End Class
