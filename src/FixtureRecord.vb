Public Class FixtureRecord
	Inherits ScoredEntity

	Private Shared _fixtures As KeyedCache
	''' <summary>
	''' Shared SimpleDateFormat instances are not safe for concurrent use across threads.
	''' </summary>
	Private Shared _dateFormat As java.text.SimpleDateFormat
	Private Shared _timeFormat As java.text.SimpleDateFormat
	Private Shared _dateTimeFormat As java.text.SimpleDateFormat
	Private _homeTeam As ScoreRecord
	Private _awayTeam As ScoreRecord
	Private _status As String
	Private _kickOff As java.util.Date
	Private _game As GameState

End Class
