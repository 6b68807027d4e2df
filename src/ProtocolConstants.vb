' The names and texts of the score service's protocol, the settings and the program's messages.
Public NotInheritable Class ProtocolConstants

	Public Const ServiceUrlKey = "ServiceUrl", ScoresPageUrlKey = "ScoresPageUrl"
	Public Const InstancePortKey = "InstancePort", MutexName = "LiveScores"
	Public Const CacheFileName = "scores.cache"

	Public Const RequestMethod = "POST"
	''' <summary>
	''' For Content-Type, the vjslib setRequestProperty sets HttpWebRequest.ContentType instead of
	''' adding a raw header, and it matches on this exact text.
	''' </summary>
	Public Const ClientIdHeader = "X-Client-Id", ContentTypeHeader = "Content-Type"
	Public Const ContentTypeValue = "application/x-deflate-xml"
	''' <summary>
	''' ScoreServer answers SESSION_EXPIRED to any request other than signin that comes from a
	''' client id it has not signed in.
	''' </summary>
	Public Const StatusOk = "OK", StatusSessionExpired = "SESSION_EXPIRED"

	Public Const RequestElement = "request", StatusElement = "status", MessageElement = "message"
	Public Const TitleAttribute = "title", ActionAttribute = "action"
	Public Const SignInElement = "signin", GamertagElement = "gamertag"
	Public Const FixturesElement = "fixtures", ResultsElement = "results", TableElement = "table"
	Public Const ScoresElement = "scores", MatchElement = "match", GameElement = "game"
	Public Const RowElement = "row", HomeElement = "home", AwayElement = "away"
	Public Const IdAttribute = "id", NameAttribute = "name", ShortNameAttribute = "short"
	Public Const KickOffAttribute = "kickoff", StatusAttribute = "status"
	Public Const HomeScoreAttribute = "homeScore", AwayScoreAttribute = "awayScore"
	Public Const PeriodAttribute = "period", MinutesAttribute = "minutes"
	Public Const DescriptionAttribute = "description", PointsAttribute = "points"

	''' <summary>
	''' Match status codes. ScoreServer treats only status 3, full time here, as a finished game for
	''' results and for the table.
	''' </summary>
	Public Const GameNotStarted = 0, GameInPlay = 1, GameHalfTime = 2, GameFullTime = 3

	Public Const DateFormat = "dd/MM/yyyy", TimeFormat = "HH:mm", DateTimeFormat = "yyyy-MM-dd HH:mm"
	''' <summary>
	''' Thirty minutes played appears as 30' in a fixtures row.
	''' </summary>
	Public Const MinutesFormat = "{0}'", HalfTimeText = "HT", FullTimeText = "FT"
	''' <summary>
	''' The order is home name, home score, away score, away name, so Beta, 2, 0 and Gamma give the
	''' balloon text Beta 2 - 0 Gamma.
	''' </summary>
	Public Const ScoreLineFormat = "{0} {1} - {2} {3}", TitleFormat = "{0} - {1}"
	Public Const LoadingText = "Loading...", PageLoadedFormat = "Loaded at {0:T}"
	Public Const StatusFormat = "Last updated {0:T}"
	''' <summary>
	''' The window tests see this filled with 10 and 600 when a delay of 5 is refused.
	''' </summary>
	Public Const ValidationFormat = "Enter whole seconds from {0} to {1}."
	Public Const NullFileNameMessage = "The file name must not be null."
	Public Const LoginFailedMessage = "Sign-in failed.", ReloginFailedMessage = "Sign-in as the stored gamertag failed."
	Public Const EmptyResponseMessage = "The reply was empty.", SessionRenewFailedMessage = "The session was not renewed."
	Public Const CompressFailedMessage = "The request was not packed.", DecompressFailedMessage = "The reply was not read."

End Class
