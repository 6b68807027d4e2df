''' <summary>
''' Holds the latest score, period, status and minutes for each game, with one shared instance per
''' game id in a process-wide cache. FromElement updates that instance from a game element and
''' records, as flags, which of the score, period and status differ from the previous reading; a
''' first reading reports no change. GetGames copies either all cached games, or only those in play
''' or at half time, into a new ScoreCache, which ScoreUpdater sends as its score request.
''' </summary>
Public Class GameState
	Inherits ScoredEntity

	Private Shared _games As New KeyedCache()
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

	Private Sub New(ByVal id As Integer)
		MyBase.New(id, CStr(id))
	End Sub

	Public Shared Function FromElement(ByVal element As XmlElement) As GameState
		Dim id As Integer = ReadNumber(element, ProtocolConstants.IdAttribute)
		Dim game As GameState = _games(CStr(id))
		Dim homeScore As Integer = ReadNumber(element, ProtocolConstants.HomeScoreAttribute)
		Dim awayScore As Integer = ReadNumber(element, ProtocolConstants.AwayScoreAttribute)
		Dim period As Integer = ReadNumber(element, ProtocolConstants.PeriodAttribute)
		Dim status As Integer = ReadNumber(element, ProtocolConstants.StatusAttribute)
		Dim changes As GameChanges = GameChanges.NoChange
		If game Is Nothing Then
			game = New GameState(id)
			_games.Add(game)
		Else
			' Each If yields either its flag or the current changes, which are still NoChange at
			' this point, so only the parts that differ set bits.
			changes = If(homeScore <> game._homeScore OrElse awayScore <> game._awayScore, GameChanges.ScoreChanged, changes) _
				Or If(period <> game._period, GameChanges.PeriodChanged, changes) Or If(status <> game._status, GameChanges.StatusChanged, changes)
		End If
		game._homeScore = homeScore
		game._awayScore = awayScore
		game._period = period
		game._status = status
		game._minutes = ReadNumber(element, ProtocolConstants.MinutesAttribute)
		' A game counts as active only when it is in play or at half time; GetGames uses this when
		' activeOnly is set.
		game._isActive = status = ProtocolConstants.GameInPlay OrElse status = ProtocolConstants.GameHalfTime
		game._changes = changes
		Return game
	End Function

	Public Shared Function GetGames(ByVal activeOnly As Boolean) As ScoreCache
		Dim games As New ScoreCache()
		For Each game As GameState In _games
			If game._isActive OrElse Not activeOnly Then
				games.Add(game)
			End If
		Next
		Return games
	End Function

	Public Function HomeScore() As Integer
		Return _homeScore
	End Function

	Public Function AwayScore() As Integer
		Return _awayScore
	End Function

	Public Function Status() As Integer
		Return _status
	End Function

	Public Function Minutes() As Integer
		Return _minutes
	End Function

	Public Function Changes() As GameChanges
		Return _changes
	End Function

End Class
