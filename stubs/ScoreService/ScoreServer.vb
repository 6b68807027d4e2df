' Stand-in for the live score service. It answers the program's raw-deflated XML requests from its
' data file, read again for every request, and serves the live scores page made from the same data.
Imports System.Configuration
Imports System.IO.Compression
Imports System.Net
Imports System.Xml.Linq

Public Class ScoreServer

	Private ReadOnly _listener As New HttpListener()
	Private ReadOnly _dataFile As String
	Private ReadOnly _signedIn As New HashSet(Of String)()

	Public Sub New(ByVal port As Integer, ByVal dataFile As String)
		_dataFile = dataFile
		_listener.Prefixes.Add("http://localhost:" & port & "/")
	End Sub

	Public Shared Sub Main()
		Dim port As String = ConfigurationManager.AppSettings("Port")
		Call New ScoreServer(CInt(port), ConfigurationManager.AppSettings("DataFile")).Start()
		Console.WriteLine("Listening on port " & port)
		Threading.Thread.Sleep(Threading.Timeout.Infinite)
	End Sub

	Public Sub Start()
		_listener.Start()
		_listener.BeginGetContext(AddressOf OnRequest, Nothing)
	End Sub

	Public Sub [Stop]()
		_listener.Close()
	End Sub

	Private Sub OnRequest(ByVal result As IAsyncResult)
		Dim context As HttpListenerContext
		Try
			context = _listener.EndGetContext(result)
			_listener.BeginGetContext(AddressOf OnRequest, Nothing)
		Catch ex As Exception
			Return ' stopped
		End Try
		Dim body As New IO.MemoryStream()
		SyncLock _signedIn
			Dim data As XElement = XElement.Load(_dataFile)
			If context.Request.HttpMethod = "GET" Then
				context.Response.ContentType = "text/html"
				Page(data).Save(body)
			Else
				Dim request As XElement = XElement.Load(New DeflateStream(context.Request.InputStream, CompressionMode.Decompress)).Elements().First()
				Dim reply As Byte() = Text.Encoding.UTF8.GetBytes(Answer(data, request, context.Request.Headers("X-Client-Id")).ToString())
				Using deflate As New DeflateStream(body, CompressionMode.Compress, True)
					deflate.Write(reply, 0, reply.Length)
				End Using
			End If
		End SyncLock
		context.Response.ContentLength64 = body.Length
		body.WriteTo(context.Response.OutputStream)
		context.Response.Close()
	End Sub

	Private Function Answer(ByVal data As XElement, ByVal request As XElement, ByVal clientId As String) As XElement
		Dim reply As XElement = <response><status>OK</status><%= data.<message> %></response>
		Dim week As String = data.@week
		Dim games As IEnumerable(Of XElement) = data.<game>
		If request.Name <> "signin" AndAlso Not _signedIn.Contains(clientId) Then
			reply.<status>.Value = "SESSION_EXPIRED"
			Return reply
		End If
		Select Case request.Name.LocalName
			Case "signin"
				_signedIn.Add(clientId)
				reply.Add(<signin><gamertag><%= If(request.<gamertag>.Value, "Player" & _signedIn.Count) %></gamertag></signin>)
			Case "fixtures"
				reply.Add(<fixtures><%= From g In games Where g.@week = week Select Game(data, g) %></fixtures>)
			Case "results"
				reply.Add(<results><%= From g In games Where g.@status = "3" Select Game(data, g) %></results>)
			Case "table"
				reply.Add(<table><%= From t In data.<team> Let row = TableRow(t, games) Order By CInt(row.@points) Descending, t.@name Select row %></table>)
			Case "scores"
				reply.Add(<scores><%= From g In games Where request.<game>.Any(Function(k) k.@id = g.@id) Select Game(data, g) %></scores>)
			Case "match"
				' The match week's games whose status the request does not know.
				reply.Add(<match><%= From g In games Where g.@week = week AndAlso
					Not request.<game>.Any(Function(k) k.@id = g.@id AndAlso k.@status = g.@status) Select Game(data, g) %></match>)
		End Select
		Return reply
	End Function

	Private Shared Function Game(ByVal data As XElement, ByVal g As XElement) As XElement
		Game = New XElement(g)
		For Each side As String In {"home", "away"}
			Game.Add(New XElement(side, data.<team>.First(Function(t) t.@short = g.Attribute(side).Value).Attributes()))
		Next
	End Function

	' A team's row of the table, from its finished games: 3 points a win, 1 a draw.
	Private Shared Function TableRow(ByVal team As XElement, ByVal games As IEnumerable(Of XElement)) As XElement
		Dim outcomes As Integer() = (From g In games Where g.@status = "3" AndAlso (g.@home = team.@short OrElse g.@away = team.@short)
									 Select Math.Sign(CInt(g.@homeScore) - CInt(g.@awayScore)) * If(g.@home = team.@short, 1, -1)).ToArray()
		Dim won As Integer = outcomes.Count(Function(o) o > 0)
		Dim drawn As Integer = outcomes.Count(Function(o) o = 0)
		Return <row id=<%= team.@id %> short=<%= team.@short %> name=<%= team.@name %> points=<%= 3 * won + drawn %>
				   description=<%= String.Join(" ", outcomes.Length, won, drawn, outcomes.Length - won - drawn) %>/>
	End Function

	' The live scores page.
	Private Shared Function Page(ByVal data As XElement) As XElement
		Return <html><body><%= From g In data.<game> Where g.@week = data.@week Let game = ScoreServer.Game(data, g)
								Select <p><%= game.<home>.@name %><%= g.@homeScore %> - <%= g.@awayScore %><%= game.<away>.@name %></p> %></body></html>
	End Function

End Class
