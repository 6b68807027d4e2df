' Sends XML requests to a configured HTTP service as raw-deflate compressed bodies and returns the
' parsed status responses, logging in when needed and retrying on I/O failure. A single shared
' instance holds the service URL, the last opened connection and the logged-in flag. Send checks
' the login state and calls Login or LoginWithGamertag, which themselves call Send with a ScoreXml
' request that skips that check. Each body is built by Compress, and the reply is read fully into
' memory, restored by Decompress, parsed by the request object, then checked by CheckResponse,
' which may renew the session, show a system message or end the process.
Imports java.io
Imports java.net
Imports java.util.zip

Public Class RequestSender

    ''' <summary>
    ''' Both values are generated once per process; clientId goes out as a header on every
    ''' connection.
    ''' </summary>
    Private Shared ReadOnly sessionToken As String = Guid.NewGuid().ToString()
    Private Shared ReadOnly clientId As String = Guid.NewGuid().ToString()
    Private Shared ReadOnly extraSetting As String

    ''' <summary>
    ''' retryCount is shared by all calls. With maxRetries at 3, a failing request is attempted four
    ''' times in total before the exception is rethrown.
    ''' </summary>
    Private Shared maxRetries As Integer = 3

    ''' <summary>
    ''' Created at class initialization, so the constructor's configuration lookup and URL parsing
    ''' run at that point.
    ''' </summary>
    Private Shared instance As New RequestSender()

    Private Shared retryCount As Integer

    Private serviceUrl As URL
    ''' <summary>
    ''' Keeps the most recently opened connection so the catch block in Send can disconnect it.
    ''' </summary>
    Private connection As HttpURLConnection

    Private loggedIn As Boolean

    Private Sub New()

        serviceUrl = New URL(ConfigurationManager.AppSettings(ProtocolConstants.ServiceUrlKey))

    End Sub

    Public Shared Function GetInstance() As RequestSender

        Return instance

    End Function

    Public Shared Function GetSessionToken() As String

        Return sessionToken

    End Function

    ''' <summary>
    ''' Sets every option and header before connect, because request properties cannot be changed
    ''' once the connection is open.
    ''' </summary>
    Private Function OpenConnection() As HttpURLConnection

        Dim conn As HttpURLConnection = serviceUrl.openConnection()

        conn.setUseCaches(False)
        conn.setAllowUserInteraction(False)
        conn.setDoInput(True)
        conn.setDoOutput(True)

        conn.setRequestMethod(ProtocolConstants.RequestMethod)

        conn.setRequestProperty(ProtocolConstants.ClientIdHeader, clientId)
        conn.setRequestProperty(ProtocolConstants.ContentTypeHeader, ProtocolConstants.ContentTypeValue)

        conn.connect()

        Return conn

    End Function

    Public Overridable Function Send(ByVal request As XmlBuilder) As StatusResponse

        Dim gamertag As String = SettingsDefaults.GetGamertag()

        ' ScoreXml requests pass straight through, so the login calls below do not recurse into
        ' another login. With no stored gamertag a fresh Login runs; otherwise the stored gamertag
        ' is sent again. After success, the original request goes back through this same check.
        If Not loggedIn OrElse gamertag Is Nothing Then

            If Not TypeOf request Is ScoreXml Then

                If gamertag Is Nothing Then

                    If Login() Then
                        Return Send(request)
                    Else
                        Throw New IOException(ProtocolConstants.LoginFailedMessage)
                    End If

                Else

                    If LoginWithGamertag(gamertag) Then
                        Return Send(request)
                    Else
                        Throw New IOException(ProtocolConstants.ReloginFailedMessage)
                    End If

                End If

            End If

        End If

        Dim response As StatusResponse = Nothing

        ' Compression runs outside the Try, so its RuntimeException is never retried.
        Dim compressed As SByte() = Compress(request.getXML())

        Try

            Dim conn As HttpURLConnection = OpenConnection()
            connection = conn

            Dim output As New BufferedOutputStream(conn.getOutputStream())
            '
            ' Write request XML
            '
            output.write(compressed)

            ' Closing the stream completes the request body. The getContentLength call below then
            ' reads the response headers.
            output.close()

            Dim contentLength As Integer = conn.getContentLength()

            ' A missing length (-1) or an empty reply counts as an I/O failure and so enters the
            ' retry path.
            If contentLength <= 0 Then
                Throw New IOException(ProtocolConstants.EmptyResponseMessage)
            End If

            Dim input As New BufferedInputStream(conn.getInputStream())
            ' contentLength only sizes the initial buffer. Reading continues until read returns
            ' -1.
            Dim received As New ByteArrayOutputStream(contentLength)

            Dim bufferSize As Integer = 500
            Dim buffer As SByte() = New SByte(bufferSize - 1) {}

            Dim bytesRead As Integer = input.read(buffer, 0, buffer.Length)

            While bytesRead > -1
                received.write(buffer, 0, bytesRead)
                bytesRead = input.read(buffer, 0, buffer.Length)
            End While
            conn.disconnect()

            Dim responseXml As String = Decompress(received.toByteArray())

            response = request.ParseResponse(responseXml)

            CheckResponse(response)

        Catch ex As IOException

            If connection IsNot Nothing Then
                connection.disconnect()
            End If

            ' An IOException thrown by CheckResponse is also caught here. For example, the fourth
            ' consecutive failure makes retryCount 4, which exceeds 3, so the counter is reset and
            ' the exception rethrown.
            retryCount += 1

            If retryCount <= maxRetries Then
                Return Send(request)
            Else
                retryCount = 0
                Throw ex
            End If

        End Try

        ' Reset after success so the next call starts with the full number of retries.
        retryCount = 0

        Return response

    End Function

    Private Sub CheckResponse(ByVal response As StatusResponse)

        Dim status As String = response.getResponseStatus()

        ' Throws only when the status equals the session-expired value and a fresh Login returns
        ' False.
        If Not status.Equals(ProtocolConstants.StatusOk) AndAlso status.Equals(ProtocolConstants.StatusSessionExpired) AndAlso Not Login() Then
            Throw New IOException(ProtocolConstants.SessionRenewFailedMessage)
        End If

        Dim message As ProgramErrorState = response.getSystemMessage()

        If Not message Is Nothing Then

            ' The message is shown modally first. HALT_PROGRAM then ends the process with exit
            ' code 0.
            System.Windows.Forms.MessageBox.Show(message.GetMessage(), message.GetTitle())

            If message.GetAction() = ProgramErrorState.ErrorAction.HALT_PROGRAM Then
                System.Environment.Exit(0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends a ScoreXml with no gamertag. A non-null gamertag in the reply is stored and marks the
    ''' session as logged in. The DirectCast needs the parsed response to be a ScoresResponse.
    ''' </summary>
    Private Function Login() As Boolean

        Dim loginRequest As New ScoreXml()

        Dim loginResponse As ScoresResponse = DirectCast(Send(loginRequest), ScoresResponse)

        Dim name As String = loginResponse.GetGamertag()

        If Not name Is Nothing Then

            SettingsDefaults.SetGamertag(name)

            loggedIn = True
            Return True

        Else

            Return False

        End If

    End Function

    Private Function LoginWithGamertag(ByVal gamertag As String) As Boolean

        Dim loginRequest As New ScoreXml(gamertag)

        Dim loginResponse As ScoresResponse = DirectCast(Send(loginRequest), ScoresResponse)

        Dim name As String = loginResponse.GetGamertag()

        If Not name Is Nothing Then

            loggedIn = True

            ' The stored setting is rewritten only when the server returns a different name.
            If Not name.Equals(gamertag) Then
                SettingsDefaults.SetGamertag(name)
            End If

            Return True

        Else

            Return False

        End If

    End Function

    Private Function Compress(ByVal request As String) As SByte()

        ' The True argument selects raw deflate without a zlib header or checksum, which matches
        ' Inflater(True) in Decompress.
        Dim deflater As New Deflater(Deflater.DEFAULT_COMPRESSION, True)
        Dim output As New ByteArrayOutputStream(request.Length)

        '
        ' Write deflated request
        '
        Dim deflaterStream As New DeflaterOutputStream(output, deflater)

        Try

            deflaterStream.write(com.ms.vjsharp.lang.StringImpl.getBytes(request))
            deflaterStream.close()

        Catch ex As IOException

            ' Rethrows the checked IOException as an unchecked exception.
            Throw New java.lang.RuntimeException(ProtocolConstants.CompressFailedMessage)

        End Try

        Return output.toByteArray()

    End Function

    Private Function Decompress(ByVal response As SByte()) As String

        Dim input As New ByteArrayInputStream(response)
        Dim inflater As New Inflater(True)

        '
        ' Get the response
        '

        Dim inflaterStream As New InflaterInputStream(input, inflater)

        Dim output As New ByteArrayOutputStream(response.Length * 4)

        ' For example, a 200-byte compressed reply gives a 2000-byte buffer. The loop reads until
        ' -1, so this size only changes how many reads are needed.
        Dim bufferSize As Integer = response.Length * 10

        Dim buffer As SByte() = New SByte(bufferSize - 1) {}

        Try

            Dim bytesRead As Integer = inflaterStream.read(buffer, 0, buffer.Length)

            While bytesRead > -1
                output.write(buffer, 0, bytesRead)
                bytesRead = inflaterStream.read(buffer, 0, buffer.Length)
            End While

        Catch ex As IOException

            Throw New java.lang.RuntimeException(ProtocolConstants.DecompressFailedMessage)

        End Try

        Return output.ToString()

    End Function

    Public Overridable Function CloneObject() As Object

        com.ms.vjsharp.lang.ObjectImpl.clone(Me)
        Return MemberwiseClone()

    End Function

    Public Overridable Function ToDisplayString() As String

        Return com.ms.vjsharp.lang.ObjectImpl.jloToString(Me)

    End Function

End Class
