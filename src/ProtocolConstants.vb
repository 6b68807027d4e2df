Public NotInheritable Class ProtocolConstants

	' Settings keys: each AppSettings property reads and writes the setting of its own name.
	Public Const wn As String = NameOf(AppSettings.ScoreUpdateDelay)
	Public Const wp As String = NameOf(AppSettings.ScoreUpdateDelay)
	Public Const wr As String = NameOf(AppSettings.UpgradeSettings)
	Public Const wt As String = NameOf(AppSettings.UpgradeSettings)
	Public Const wv As String = NameOf(AppSettings.DisplayTrayIcon)
	Public Const wx As String = NameOf(AppSettings.DisplayTrayIcon)
	Public Const wz As String = NameOf(AppSettings.MinimiseToSysTray)
	Public Const xb As String = NameOf(AppSettings.MinimiseToSysTray)
	Public Const xd As String = NameOf(AppSettings.BallonScoreDisplayPrefs)
	Public Const xf As String = NameOf(AppSettings.BallonScoreDisplayPrefs)
	Public Const xh As String = NameOf(AppSettings.AlwaysOnTop)
	Public Const xj As String = NameOf(AppSettings.AlwaysOnTop)
	Public Const xl As String = NameOf(AppSettings.MainWindowBounds)
	Public Const xn As String = NameOf(AppSettings.MainWindowBounds)
	Public Const GamertagKey As String = NameOf(AppSettings.Gamertag)

	' Configuration (App.config appSettings) and local files
	Public Const ServiceUrlKey As String = "ServiceUrl"
	Public Const ScoresPageUrlKey As String = "ScoresPageUrl"
	Public Const InstancePortKey As String = "InstancePort"
	Public Const CacheFileName As String = "scores.cache"
	Public Const MutexName As String = "LiveScores.SingleInstance"

	' Transport
	Public Const RequestMethod As String = "POST"
	Public Const ClientIdHeader As String = "X-Client-Id"
	Public Const ContentTypeHeader As String = "Content-Type"
	Public Const ContentTypeValue As String = "application/x-deflate-xml"
	Public Const EncodingName As String = "utf-8"
	Public Const StatusOk As String = "OK"
	Public Const StatusSessionExpired As String = "SESSION_EXPIRED"

	' Elements and attributes of requests and replies
	Public Const ez As String = "request"
	Public Const StatusElement As String = "status"
	Public Const MessageElement As String = "message"
	Public Const TitleAttribute As String = "title"
	Public Const ActionAttribute As String = "action"
	Public Const SignInElement As String = "signin"
	Public Const GamertagElement As String = "gamertag"
	Public Const FixturesElement As String = "fixtures"
	Public Const ResultsElement As String = "results"
	Public Const TableElement As String = "table"
	Public Const ScoresElement As String = "scores"
	Public Const MatchElement As String = "match"
	Public Const GameElement As String = "game"
	Public Const RowElement As String = "row"
	Public Const HomeElement As String = "home"
	Public Const AwayElement As String = "away"
	Public Const WeekElement As String = "week"
	Public Const ColumnElement As String = "column"
	Public Const IdAttribute As String = "id"
	Public Const NameAttribute As String = "name"
	Public Const ShortNameAttribute As String = "short"
	Public Const DateAttribute As String = "date"
	Public Const KickOffAttribute As String = "kickoff"
	Public Const HomeScoreAttribute As String = "homeScore"
	Public Const AwayScoreAttribute As String = "awayScore"
	Public Const PeriodAttribute As String = "period"
	Public Const MinutesAttribute As String = "minutes"
	Public Const StatusAttribute As String = "status"
	Public Const DescriptionAttribute As String = "description"
	Public Const PointsAttribute As String = "points"

	' A game's status as the service sends it
	Public Const GameNotStarted As Integer = 0
	Public Const GameInPlay As Integer = 1
	Public Const GameHalfTime As Integer = 2
	Public Const GameFullTime As Integer = 3

	' Formats and texts shown to the user
	Public Const DateFormat As String = "dd/MM/yyyy"
	Public Const TimeFormat As String = "HH:mm"
	Public Const DateTimeFormat As String = "yyyy-MM-dd HH:mm"
	Public Const MinutesFormat As String = "{0}'"
	Public Const HalfTimeText As String = "HT"
	Public Const FullTimeText As String = "FT"
	Public Const ScoreLineFormat As String = "{0} {1} - {2} {3}"
	Public Const LoadingText As String = "Loading..."
	Public Const PageLoadedFormat As String = "Loaded at {0:T}"
	Public Const TitleFormat As String = "{0} - {1}"
	Public Const StatusFormat As String = "Last updated {0:T}"
	Public Const ValidationFormat As String = "Enter whole seconds from {0} to {1}."
	Public Const wl As String = "The file name must not be null."
	Public Const LoginFailedMessage As String = "Sign-in failed."
	Public Const ReloginFailedMessage As String = "Sign-in with the stored gamertag failed."
	Public Const EmptyResponseMessage As String = "The score service sent an empty reply."
	Public Const SessionRenewFailedMessage As String = "The session could not be renewed."
	Public Const CompressFailedMessage As String = "The request could not be compressed."
	Public Const DecompressFailedMessage As String = "The reply could not be read."

End Class
