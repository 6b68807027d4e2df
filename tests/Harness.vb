Imports System.Reflection
Imports System.Xml.Linq

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the score service stand-in on a free port with the tests' own data for the program's RequestSender.
Public Module Harness

	''' <summary>
	''' Created once per test run. StartService rewrites it, and tests edit and save it between
	''' requests; ScoreServer sees those edits because it loads the file inside each request.
	''' </summary>
	Public ReadOnly DataFile As String = Path.GetTempFileName()
	''' <summary>
	''' Chosen once, so every restarted ScoreServer listens at the same URL that StartService hands
	''' to RequestSender.
	''' </summary>
	Private ReadOnly _port As Integer = FreePort()
	Private _server As ScoreServer

	Public Function TestData() As XElement
		Return <data week="2"><team id="1" short="A" name="Alpha"/><team id="2" short="B" name="Beta"/><team id="3" short="C" name="Gamma"/>
				   <game id="1" week="1" kickoff="2026-12-05 15:00" home="A" away="B" homeScore="2" awayScore="0" period="2" minutes="90" status="3"/>
				   <game id="2" week="2" kickoff="2026-12-12 15:00" home="B" away="C" homeScore="1" awayScore="0" period="1" minutes="30" status="1"/>
				   <game id="3" week="2" kickoff="2026-12-13 15:00" home="C" away="A" homeScore="0" awayScore="0" period="0" minutes="0" status="0"/></data>
	End Function

	' A restarted stand-in knows no client: the program signs in first, unless keepSession is set.
	Public Sub StartService(Optional ByVal data As XElement = Nothing, Optional ByVal keepSession As Boolean = False)
		' Closes any earlier listener first, because the new one binds the same localhost prefix.
		StopService()
		Call If(data, TestData()).Save(DataFile)
		_server = New ScoreServer(_port, DataFile)
		_server.Start()
		' These reach RequestSender's private instance fields by name. If a field is renamed,
		' GetField returns Nothing and SetValue fails with NullReferenceException.
		SetField(RequestSender.GetInstance(), "serviceUrl", New java.net.URL("http://localhost:" & _port & "/"))
		SetField(RequestSender.GetInstance(), "loggedIn", keepSession)
	End Sub

	Public Sub StopService()
		_server?.Stop()
	End Sub

	Public Function Field(ByVal owner As Object, ByVal name As String) As Object
		Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
	End Function

	Private Sub SetField(ByVal owner As Object, ByVal name As String, ByVal value As Object)
		owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(owner, value)
	End Sub

	Public Function ShowMainForm() As MainForm
		AppInstance.ShutdownEvent = New Threading.ManualResetEvent(False)
		ShowMainForm = New MainForm()
		ShowMainForm.Show()
	End Function

	Public Function Rows(ByVal form As MainForm) As ListViewItem()
		Return CType(Field(Field(form, "fixturesView"), "lvwFixtures"), ListView).Items.Cast(Of ListViewItem)().ToArray()
	End Function

	''' <summary>
	''' DoEvents pumps the form's messages on this thread, so timers and handlers run while waiting.
	''' After 10 seconds the condition is checked once more, and a false result fails the test.
	''' </summary>
	Public Sub WaitFor(ByVal condition As Func(Of Boolean))
		Dim timeout As DateTime = DateTime.Now.AddSeconds(10)
		While Not condition() AndAlso DateTime.Now < timeout
			Application.DoEvents()
		End While
		Assert.True(condition())
	End Sub

	''' <summary>
	''' Port 0 lets the system pick an unused port, which is read and then released so ScoreServer
	''' can bind it.
	''' </summary>
	Private Function FreePort() As Integer
		Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
		listener.Start()
		FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
		listener.Stop()
	End Function

End Module
