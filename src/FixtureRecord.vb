''' <summary>
''' Builds fixture records from game elements and keeps one shared instance per fixture id in a
''' process-wide cache, so parsing the same id again refreshes that record's teams, kick-off and
''' game state in place. Teams come from ScoreRecord and the game from GameState, and each of those
''' keeps its own shared cache. Status turns the game state into display text: the kick-off time
''' before the start, fixed texts at half time and full time, and the elapsed minutes otherwise.
''' </summary>
Public Class FixtureRecord
	Inherits ScoredEntity

	Private Shared _fixtures As New KeyedCache()
	''' <summary>
	''' Shared SimpleDateFormat instances are not safe for concurrent use across threads.
	''' </summary>
	Private Shared _dateFormat As New java.text.SimpleDateFormat(ProtocolConstants.DateFormat)
	Private Shared _timeFormat As New java.text.SimpleDateFormat(ProtocolConstants.TimeFormat)
	Private Shared _dateTimeFormat As New java.text.SimpleDateFormat(ProtocolConstants.DateTimeFormat)
	Private _homeTeam As ScoreRecord
	Private _awayTeam As ScoreRecord
	Private _status As String
	Private _kickOff As java.util.Date
	Private _game As GameState

	Private Sub New(ByVal id As Integer)
		MyBase.New(id, CStr(id))
	End Sub

	Public Shared Function FromElement(ByVal element As XmlElement) As FixtureRecord
		Dim id As Integer = ReadNumber(element, ProtocolConstants.IdAttribute)
		' Because records are reused by id, every FixtureList and view row holding this record
		' sees the refreshed values.
		Dim fixture As FixtureRecord = _fixtures(CStr(id))
		If fixture Is Nothing Then
			fixture = New FixtureRecord(id)
			_fixtures.Add(fixture)
		End If
		fixture._homeTeam = ScoreRecord.FromElement(element(ProtocolConstants.HomeElement))
		fixture._awayTeam = ScoreRecord.FromElement(element(ProtocolConstants.AwayElement))
		' The kick-off attribute must match the shared date-time pattern, because parse fails on
		' text it cannot read.
		fixture._kickOff = _dateTimeFormat.parse(element.GetAttribute(ProtocolConstants.KickOffAttribute))
		fixture._game = GameState.FromElement(element)
		Return fixture
	End Function

	Public Shared Function GetFixture(ByVal id As Integer) As FixtureRecord
		Return _fixtures(CStr(id))
	End Function

	Public Function HomeTeam() As ScoreRecord
		Return _homeTeam
	End Function

	Public Function AwayTeam() As ScoreRecord
		Return _awayTeam
	End Function

	Public Function Game() As GameState
		Return _game
	End Function

	Public Function KickOffDate() As String
		Return _dateFormat.format(_kickOff)
	End Function

	Public ReadOnly Property Status() As String
		Get
			Select Case _game.Status
				Case ProtocolConstants.GameNotStarted
					Return _timeFormat.format(_kickOff)
				Case ProtocolConstants.GameHalfTime
					Return ProtocolConstants.HalfTimeText
				Case ProtocolConstants.GameFullTime
					Return ProtocolConstants.FullTimeText
			End Select
			' Any status not matched above, such as play in progress, falls through to the minutes
			' text.
			Return String.Format(ProtocolConstants.MinutesFormat, _game.Minutes)
		End Get
	End Property

End Class
