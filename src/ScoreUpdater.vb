Imports System.Threading

''' <summary>
''' Runs on a background thread, waiting on MainForm's array of auto-reset events and performing the
''' request that each one selects: active or all game scores, game updates for the stored fixtures,
''' or a fresh fixture list. Results reach the form through its ShowScores, ShowFixtures and
''' ShowStatus methods, which marshal to the UI thread. Requests from this thread and from
''' FixturesView both go through Send, whose shared lock lets only one run at a time. The loop ends
''' when the exiting event is set or an InvalidOperationException is raised.
''' </summary>
Public Class ScoreUpdater

	Private Const LongDelay As Integer = 10
	Private Const ShortDelay As Integer = 5
	Private Shared _syncLock As New Object()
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

	Public Sub New(ByVal mainForm As MainForm, ByVal updateEvents As AutoResetEvent())
		_mainForm = mainForm
		_updateEvents = updateEvents
	End Sub

	Public Shared Function Send(ByVal request As XmlBuilder) As StatusResponse
		SyncLock _syncLock
			Return RequestSender.GetInstance().Send(request)
		End SyncLock
	End Function

	Public Sub Run()
		Do
			' WaitAny returns the lowest signalled index, so when several events are set, the
			' active-scores update runs first and the exit event is seen last.
			Dim index As UpdateEvent = CType(WaitHandle.WaitAny(_updateEvents), UpdateEvent)
			If index = UpdateEvent.APPLICATION_EXITING_INDEX Then
				Exit Do
			End If
			Try
				Try
					Select Case index
						Case UpdateEvent.UPDATE_ACTIVE_GAME_SCORES_EVENT_INDEX
							' Every LongDelay-th update asks for every game's score.
							_updateCount += 1
							UpdateScores(_updateCount Mod LongDelay <> 0)
						Case UpdateEvent.UPDATE_ALL_SCORES_EVENT_INDEX
							UpdateScores(False)
						Case UpdateEvent.UPDATE_GAMES_EVENT_INDEX
							Dim request As New MatchXml()
							request.Fixtures = FixtureStore.Fixtures
							Dim response As FixtureUpdateResponse = Send(request)
							If response.HasAlteredGames Then
								_mainForm.ShowFixtures(response.GetMatchWeek())
							End If
						Case UpdateEvent.UPDATE_FIXTURES_EVENT_INDEX
							Dim response As FixtureListResponse = Send(New FixturesXml())
							FixtureStore.Fixtures = response.GetFixtures()
							_mainForm.ShowFixtures(FixtureStore.Fixtures)
					End Select
					_mainForm.ShowStatus(Nothing)
				Catch ex As java.io.IOException
					' A network error is reported on the status bar, and the loop keeps waiting
					' for the next event.
					_mainForm.ShowStatus(ex.Message)
				End Try
			Catch ex As InvalidOperationException
				Exit Do
			End Try
		Loop
	End Sub

	Private Sub UpdateScores(ByVal activeOnly As Boolean)
		Dim request As New FixtureXml()
		request.Scores = GameState.GetGames(activeOnly)
		Dim response As ScoreUpdateResponse = Send(request)
		If response.HasAlteredScores Then
			' The form is called only when at least one game changed, so quiet polls leave the
			' view and the balloon alone.
			_mainForm.ShowScores(response.GetScores())
		End If
	End Sub

End Class
