' Stand-in for J#'s java.net.URL and HttpURLConnection over .NET's HttpWebRequest: the request goes
' out when its output stream closes, and network errors come out as java.io.IOException.
Imports System.Net

Namespace java.net

	Public Class URL

		Private ReadOnly _spec As String

		Public Sub New(ByVal spec As String)
			_spec = spec
		End Sub

		Public Function openConnection() As HttpURLConnection
			Return New HttpURLConnection(DirectCast(WebRequest.Create(_spec), HttpWebRequest))
		End Function

	End Class

	Public Class HttpURLConnection

		Private ReadOnly _request As HttpWebRequest
		Private _response As WebResponse

		Friend Sub New(ByVal request As HttpWebRequest)
			_request = request
		End Sub

		' HttpWebRequest bypasses caches, never asks the user, always reads the reply, writes a body
		' when asked for its stream and connects when it sends: these five have nothing to set.
		Public Sub setUseCaches(ByVal useCaches As Boolean)
		End Sub

		Public Sub setAllowUserInteraction(ByVal allow As Boolean)
		End Sub

		Public Sub setDoInput(ByVal doInput As Boolean)
		End Sub

		Public Sub setDoOutput(ByVal doOutput As Boolean)
		End Sub

		Public Sub connect()
		End Sub

		Public Sub setRequestMethod(ByVal method As String)
			_request.Method = method
		End Sub

		Public Sub setRequestProperty(ByVal key As String, ByVal value As String)
			If key = "Content-Type" Then
				_request.ContentType = value
			Else
				_request.Headers(key) = value
			End If
		End Sub

		Public Function getOutputStream() As java.io.OutputStream
			Try
				Return New java.io.OutputStream(_request.GetRequestStream())
			Catch ex As WebException
				Throw New java.io.IOException(ex)
			End Try
		End Function

		Public Function getContentLength() As Integer
			Return CInt(Response().ContentLength)
		End Function

		Public Function getInputStream() As java.io.InputStream
			Return New java.io.InputStream(Response().GetResponseStream())
		End Function

		Public Sub disconnect()
			If _response IsNot Nothing Then
				_response.Close()
			End If
			_request.Abort()
		End Sub

		Private Function Response() As WebResponse
			Try
				If _response Is Nothing Then
					_response = _request.GetResponse()
				End If
				Return _response
			Catch ex As WebException
				Throw New java.io.IOException(ex)
			End Try
		End Function

	End Class

End Namespace
