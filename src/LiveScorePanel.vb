Partial Public Class LiveScorePanel

	''' <summary>
	''' MinRefreshSeconds has to stay at or below MaxRefreshSeconds.
	''' </summary>
	Private Const MinRefreshSeconds As Integer = 30
	Private Const MaxRefreshSeconds As Integer = 60
	Private Shared ReadOnly _pageAddress As String
	Private _secondsElapsed As Integer
	Private _isLoaded As Boolean

End Class
