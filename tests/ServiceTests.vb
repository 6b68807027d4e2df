Imports System.Xml.Linq

Public Class ServiceTests

	''' <summary>
	''' Send returns Object, so the reply methods called on its result below are late bound.
	''' </summary>
	Private Function Send(ByVal request As XmlBuilder) As Object
		Return RequestSender.GetInstance().Send(request)
	End Function

	<Fact>
	Public Sub SignInStoresTheGamertagReusesItAndSignsInAgainWhenExpired()
		SettingsDefaults.SetGamertag("")
		StartService()
		Send(New FixturesXml())
		Dim gamertag As String = SettingsDefaults.GetGamertag()
		Assert.StartsWith("Player", gamertag)
		' A restarted ScoreServer knows no client, so this Send signs in again, and the stored
		' gamertag must come through that second sign-in unchanged.
		StartService()
		Send(New FixturesXml())
		Assert.Equal(gamertag, SettingsDefaults.GetGamertag())
		StartService(keepSession:=True)
		' With keepSession the program believes it is signed in, so ScoreServer answers
		' SESSION_EXPIRED. The next Send is expected to sign in again and get OK.
		Assert.Equal("SESSION_EXPIRED", Send(New FixturesXml()).getResponseStatus())
		Assert.Equal("OK", Send(New FixturesXml()).getResponseStatus())
	End Sub

	<Fact>
	Public Sub EachRequestGetsItsReply()
		Dim data As XElement = TestData()
		StartService(data)
		Dim fixtures As FixtureList = Send(New FixturesXml()).GetFixtures()
		' Week 2 holds games 2 and 3, and game 2, Beta against Gamma, comes first.
		Assert.Equal("Gamma 2", fixtures.GetFixtures()(0).AwayTeam.TeamName & " " & fixtures.Count)
		Dim results As FixtureRecord() = Send(New ResultXml()).GetResults().GetFixtures()
		Assert.Equal("1", results.Single().Key)
		Dim table As ScoreHistory() = Send(New ScoreTableXml()).GetRows()
		' Alpha won its one finished game 2-0: played 1, won 1, drawn 0, lost 0, 3 points. Beta
		' and Gamma tie on 0 and are ordered by name.
		Assert.Equal("Alpha 1 1 0 0 3,Beta 1 0 0 1 0,Gamma 0 0 0 0 0", String.Join(",", table.Select(Function(r) r.TeamName & " " & r.Description & " " & r.Score)))
		data.<game>(1).@homeScore = "2"
		' Game 2's score and game 3's status now differ. The scores request then yields one
		' ScoreChanged game, and the match request, which returns only games whose status it
		' lacks, yields game 3 as StatusChanged.
		data.<game>(2).@status = "1"
		data.Save(DataFile)
		Dim scores As New FixtureXml()
		scores.Scores = GameState.GetGames(True)
		Dim altered As ScoreCache = Send(scores).GetScores()
		Assert.Equal(GameState.GameChanges.ScoreChanged, altered.Cast(Of GameState).Single().Changes)
		Dim match As New MatchXml()
		match.Fixtures = fixtures
		Dim changed As FixtureRecord() = Send(match).GetMatchWeek().GetFixtures()
		Assert.Equal(GameState.GameChanges.StatusChanged, changed.Single().Game.Changes)
	End Sub

	<Fact>
	Public Sub StoppedServiceThrowsAfterItsRetries()
		StartService()
		StopService()
		Assert.Throws(Of java.io.IOException)(Function() Send(New FixturesXml()))
	End Sub

	<Fact>
	Public Sub MessageBecomesProgramErrorState()
		Dim message As ProgramErrorState = New StatusResponse("<r><status>OK</status><message title=""Down"" action=""1"">Closing</message></r>").getSystemMessage()
		Assert.Equal("Down Closing HALT_PROGRAM", message.GetTitle() & " " & message.GetMessage() & " " & message.GetAction().ToString())
	End Sub

End Class
