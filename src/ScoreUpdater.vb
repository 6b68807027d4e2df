Imports System.Threading

Public Class ScoreUpdater

	Private Const LongDelay As Integer = 10
	Private Const ShortDelay As Integer = 5
	Private Shared _syncLock As Object
	Private _mainForm As MainForm
	Private _updateCount As Integer
	Private _updateEvents As AutoResetEvent()

	''' <summary>
	''' Values run 0 to 4 without gaps; reordering them changes which array position each one
	''' selects.
	''' </summary>
	Public Enum UpdateEvent As Integer
		UPDATE_ACTIVE_GAME_SCORES_EVENT_INDEX = 0
		UPDATE_ALL_SCORES_EVENT_INDEX = 1
		UPDATE_GAMES_EVENT_INDEX = 2
		UPDATE_FIXTURES_EVENT_INDEX = 3
		APPLICATION_EXITING_INDEX = 4
	End Enum

End Class
