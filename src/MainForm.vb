Imports System.Threading

Partial Public Class MainForm

	Private Const LongInterval As Integer = 10
	Private Const ShortInterval As Integer = 5
	Private Shared ReadOnly _titleFormat As String
	Private Shared ReadOnly _statusFormat As String
	Private _isClosing As Boolean
	Private _updateCount As Integer
	Private _updateThread As Thread
	''' <summary>
	''' An AutoResetEvent releases one waiter and then resets, so several Sets before a wait count
	''' as one.
	''' </summary>
	Private _updateEvents As AutoResetEvent()
	Private Const BalloonTipTimeout As Integer = 2500
	Private _shutdownWait As RegisteredWaitHandle

	Private Delegate Sub StatusDelegate(ByVal message As String)

	Private Delegate Sub FixturesDelegate(ByVal newFixtures As FixtureList)

	Private Delegate Sub ScoresDelegate(ByVal alteredScores As KeyedCache)

End Class
