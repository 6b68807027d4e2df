Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>Represents a tabulated view of fixtures and results.</summary>
Partial Public Class FixturesView

#Region "Member variables"

	Private Shared ReadOnly _columnFormat As String
	''' <summary>
	''' As a Const, HighlightChanges cannot be switched at run time.
	''' </summary>
	Private Const HighlightChanges As Boolean = True
	Private Shared ReadOnly _highlightColour As Color = Color.Gold
	Private Const HighlightSeconds As Integer = 5
	''' <summary>
	''' The home score is in column 1 and the away score in column 2, between the home and away team
	''' columns named by ShowGames.
	''' </summary>
	Private Const FirstScoreColumn As Integer = 1
	Private _isUpdating As Boolean
	Private _fixtures As FixtureList

#Region "Delegates"

	''' <summary>
	''' java.util.ArrayList is untyped, so the type of each row element is not checked at compile
	''' time.
	''' </summary>
	Private Delegate Sub UpdateRowsHandler(ByVal affectedRows As java.util.ArrayList, ByVal colour As Color)

#End Region

#End Region

	Public Sub ShowFixtures()
		' SendRequest returns Nothing after showing a network error, so the current list is left
		' as it was.
		Dim response As FixtureListResponse = DirectCast(SendRequest(New FixturesXml()), FixtureListResponse)
		If response IsNot Nothing Then
			' The list is stored in FixtureStore so that the background updater's game requests
			' cover these same fixtures.
			FixtureStore.Fixtures = response.GetFixtures()
			ShowGames(FixtureStore.Fixtures)
		End If
	End Sub

	Public Sub ShowResults()
		Dim response As ResultsResponse = DirectCast(SendRequest(New ResultXml()), ResultsResponse)
		If response IsNot Nothing Then
			' Results are shown without replacing FixtureStore.Fixtures, so background game
			' updates still target the fixture list.
			ShowGames(response.GetResults())
		End If
	End Sub

	Public Sub ShowTable()
		Dim response As TableResponse = DirectCast(SendRequest(New ScoreTableXml()), TableResponse)
		If response Is Nothing Then
			Return
		End If
		' SetHeaders renames columns by position, so the table reuses the fixture view's columns.
		SetHeaders("Team", "P", "W", "D", "L", "Pts")
		lvwFixtures.Items.Clear()
		For Each row As ScoreHistory In response.GetRows()
			Dim item As New ListViewItem(row.TeamName)
			' The description is split on spaces into one column per value, which lines up with
			' the P, W, D and L headings only when it holds exactly four values.
			item.SubItems.AddRange(row.Description.Split(" "c))
			item.SubItems.Add(row.Score.ToString())
			lvwFixtures.Items.Add(item)
		Next
		lblNoFixtures.Visible = False
	End Sub

	Public Sub UpdateFixtures(ByVal newFixtures As FixtureList)
		For Each fixture As FixtureRecord In newFixtures
			' ShowGames names each row by its fixture key, so this lookup finds the row; fixtures
			' not on screen give Nothing and are skipped.
			Dim item As ListViewItem = lvwFixtures.Items(fixture.Key)
			If item IsNot Nothing Then
				FillRow(item, fixture)
			End If
		Next
	End Sub

	Public Sub UpdateScores(ByVal alteredScores As KeyedCache)
		Dim affectedRows As New java.util.ArrayList()
		For Each game As GameState In alteredScores
			Dim item As ListViewItem = lvwFixtures.Items(game.Key)
			If item IsNot Nothing Then
				FillRow(item, FixtureRecord.GetFixture(game.EntityId))
				affectedRows.add(item)
			End If
		Next
		' While an earlier highlight is still timing out, new changes are filled in but not
		' highlighted, because the worker cannot be started twice.
		If HighlightChanges AndAlso affectedRows.size() > 0 AndAlso Not bgwUpdate.IsBusy Then
			ColourRows(affectedRows, _highlightColour)
			bgwUpdate.RunWorkerAsync(affectedRows)
		End If
	End Sub

	Private Function SendRequest(ByVal request As XmlBuilder) As StatusResponse
		Try
			' Assigning to the function name keeps the response as the return value while the
			' error panel is hidden.
			SendRequest = ScoreUpdater.Send(request)
			pnlMessage.Visible = False
		Catch ex As java.io.IOException
			lblMessage.Text = ex.Message
			pnlMessage.Visible = True
			Return Nothing
		End Try
	End Function

	Private Sub ShowGames(ByVal fixtures As FixtureList)
		_fixtures = fixtures
		SetHeaders("Home", "", "", "Away", "Date", "Status")
		lvwFixtures.Items.Clear()
		For Each fixture As FixtureRecord In fixtures.GetFixtures()
			' New String(n) {} has n + 1 elements, so the row gets one sub-item per column up to
			' and including the status column, and FillRow can set each one by index.
			Dim item As New ListViewItem(New String(colStatus.Index) {})
			' Naming the row by key lets UpdateFixtures and UpdateScores find it later.
			item.Name = fixture.Key
			FillRow(item, fixture)
			lvwFixtures.Items.Add(item)
		Next
		lblNoFixtures.Visible = fixtures.Count = 0
	End Sub

	Private Sub FillRow(ByVal item As ListViewItem, ByVal fixture As FixtureRecord)
		Dim game As GameState = fixture.Game
		item.SubItems(colHome.Index).Text = fixture.HomeTeam.TeamName
		item.SubItems(colAway.Index).Text = fixture.AwayTeam.TeamName
		' Scores stay blank before kick-off.
		If game.Status <> ProtocolConstants.GameNotStarted Then
			item.SubItems(FirstScoreColumn).Text = game.HomeScore.ToString()
			item.SubItems(FirstScoreColumn + 1).Text = game.AwayScore.ToString()
		End If
		item.SubItems(colDate.Index).Text = fixture.KickOffDate
		item.SubItems(colStatus.Index).Text = fixture.Status
	End Sub

	Private Sub SetHeaders(ByVal ParamArray headers As String())
		' Only as many columns as there are headers are renamed; later columns keep their old
		' text.
		For index As Integer = 0 To headers.Length - 1
			lvwFixtures.Columns(index).Text = headers(index)
		Next
	End Sub

	Private Sub ColourRows(ByVal affectedRows As java.util.ArrayList, ByVal colour As Color)
		For index As Integer = 0 To affectedRows.size() - 1
			DirectCast(affectedRows.get(index), ListViewItem).BackColor = colour
		Next
	End Sub

	Private Sub bgwUpdate_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
		' This runs on the worker thread, so it waits there and then uses Invoke to reset the
		' colour on the UI thread that owns the rows; Color.Empty returns each row to the list's
		' default background.
		Threading.Thread.Sleep(HighlightSeconds * 1000)
		Invoke(New UpdateRowsHandler(AddressOf ColourRows), e.Argument, Color.Empty)
	End Sub

End Class
