' The names and texts of the score service's protocol, the settings and the program's messages.
Public NotInheritable Class ProtocolConstants

	' Settings keys: each AppSettings property reads and writes the setting of its own name.
	Public Const wn As String = NameOf(AppSettings.ScoreUpdateDelay)
	Public Const wp As String = wn
	Public Const wr As String = NameOf(AppSettings.UpgradeSettings)
	Public Const wt As String = wr
	Public Const wv As String = NameOf(AppSettings.DisplayTrayIcon)
	Public Const wx As String = wv
	Public Const wz As String = NameOf(AppSettings.MinimiseToSysTray)
	Public Const xb As String = wz
	Public Const xd As String = NameOf(AppSettings.BallonScoreDisplayPrefs)
	Public Const xf As String = xd
	Public Const xh As String = NameOf(AppSettings.AlwaysOnTop)
	Public Const xj As String = xh
	Public Const xl As String = NameOf(AppSettings.MainWindowBounds)
	Public Const xn As String = xl
	Public Const GamertagKey As String = NameOf(AppSettings.Gamertag)

	' App.config keys and local names
	Public Const ServiceUrlKey As String = "ServiceUrl", ScoresPageUrlKey As String = "ScoresPageUrl"
	Public Const InstancePortKey As String = "InstancePort", MutexName As String = "LiveScores.SingleInstance"
	Public Const CacheFileName As String = "scores.cache"

	' Transport
	Public Const RequestMethod As String = "POST", EncodingName As String = "utf-8"
	Public Const ClientIdHeader As String = "X-Client-Id", ContentTypeHeader As String = "Content-Type"
	Public Const ContentTypeValue As String = "application/x-deflate-xml"
	Public Const StatusOk As String = "OK", StatusSessionExpired As String = "SESSION_EXPIRED"

	' Elements and attributes of requests and replies
	Public Const ez As String = "request", StatusElement As String = "status", MessageElement As String = "message"
	Public Const TitleAttribute As String = "title", ActionAttribute As String = "action"
	Public Const SignInElement As String = "signin", GamertagElement As String = "gamertag"
	Public Const FixturesElement As String = "fixtures", ResultsElement As String = "results", TableElement As String = "table"
	Public Const ScoresElement As String = "scores", MatchElement As String = "match", GameElement As String = "game"
	Public Const RowElement As String = "row", HomeElement As String = "home", AwayElement As String = "away"
	Public Const WeekElement As String = "week", ColumnElement As String = "column", DateAttribute As String = "date"
	Public Const IdAttribute As String = "id", NameAttribute As String = "name", ShortNameAttribute As String = "short"
	Public Const KickOffAttribute As String = "kickoff", StatusAttribute As String = "status"
	Public Const HomeScoreAttribute As String = "homeScore", AwayScoreAttribute As String = "awayScore"
	Public Const PeriodAttribute As String = "period", MinutesAttribute As String = "minutes"
	Public Const DescriptionAttribute As String = "description", PointsAttribute As String = "points"

	' A game's status
	Public Const GameNotStarted As Integer = 0, GameInPlay As Integer = 1, GameHalfTime As Integer = 2, GameFullTime As Integer = 3

	' Formats and texts shown to the user
	Public Const DateFormat As String = "dd/MM/yyyy", TimeFormat As String = "HH:mm", DateTimeFormat As String = "yyyy-MM-dd HH:mm"
	Public Const MinutesFormat As String = "{0}'", HalfTimeText As String = "HT", FullTimeText As String = "FT"
	Public Const ScoreLineFormat As String = "{0} {1} - {2} {3}", TitleFormat As String = "{0} - {1}"
	Public Const LoadingText As String = "Loading...", PageLoadedFormat As String = "Loaded at {0:T}"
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
