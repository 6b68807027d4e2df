' Stand-in for Microsoft's J# class library: the java.* and com.ms.vjsharp.lang members the program
' calls, with J#'s signatures, on .NET; .NET's I/O and network errors come out as java.io.IOException.
Imports System.IO
Imports System.IO.Compression
Imports System.Net

Namespace java.lang

	Public Class Exception
		Inherits System.Exception

		Public Sub New(ByVal message As String, Optional ByVal cause As System.Exception = Nothing)
			MyBase.New(message, cause)
		End Sub

	End Class

	Public Class RuntimeException
		Inherits Exception

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

	End Class

	Public Class IllegalArgumentException
		Inherits RuntimeException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

	End Class

End Namespace

Namespace java.io

	Public Class IOException
		Inherits java.lang.Exception

		Public Sub New(ByVal message As String, Optional ByVal cause As System.Exception = Nothing)
			MyBase.New(message, cause)
		End Sub

		Friend Shared Sub Wrap(ByVal work As Action)
			Try
				work()
			Catch ex As System.Exception When TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is WebException OrElse TypeOf ex Is InvalidDataException
				Throw New IOException(ex.Message, ex)
			End Try
		End Sub

	End Class

	Public Class InputStream

		Friend ReadOnly BaseStream As Stream

		Friend Sub New(ByVal stream As Stream)
			BaseStream = stream
		End Sub

		Public Function read(ByVal b As SByte(), ByVal off As Integer, ByVal len As Integer) As Integer
			IOException.Wrap(Sub() read = BaseStream.Read(CType(CObj(b), Byte()), off, len))
			If read = 0 AndAlso len > 0 Then Return -1
		End Function

	End Class

	Public Class OutputStream

		Friend ReadOnly BaseStream As Stream

		Friend Sub New(ByVal stream As Stream)
			BaseStream = stream
		End Sub

		Public Sub write(ByVal b As SByte(), Optional ByVal off As Integer = 0, Optional ByVal len As Integer = -1)
			IOException.Wrap(Sub() BaseStream.Write(CType(CObj(b), Byte()), off, If(len < 0, b.Length, len)))
		End Sub

		Public Overridable Sub close()
			IOException.Wrap(AddressOf BaseStream.Close)
		End Sub

	End Class

	Public Class BufferedInputStream
		Inherits InputStream

		Public Sub New(ByVal input As InputStream)
			MyBase.New(input.BaseStream)
		End Sub

	End Class

	Public Class BufferedOutputStream
		Inherits OutputStream

		''' <summary>
		''' Writes go straight to the wrapped stream here, unlike Java's BufferedOutputStream, which
		''' holds them in a buffer until flush or close.
		''' </summary>
		Public Sub New(ByVal output As OutputStream)
			MyBase.New(output.BaseStream)
		End Sub

	End Class

	Public Class ByteArrayInputStream
		Inherits InputStream

		Public Sub New(ByVal buf As SByte())
			MyBase.New(New MemoryStream(CType(CObj(buf), Byte())))
		End Sub

	End Class

	Public Class ByteArrayOutputStream
		Inherits OutputStream

		Public Sub New(ByVal size As Integer)
			MyBase.New(New MemoryStream(size))
		End Sub

		Public Function toByteArray() As SByte()
			Return CType(CObj(DirectCast(BaseStream, MemoryStream).ToArray()), SByte())
		End Function

		Public Overrides Function ToString() As String
			Return System.Text.Encoding.Default.GetString(DirectCast(BaseStream, MemoryStream).ToArray())
		End Function

	End Class

End Namespace

Namespace java.net

	Public Class URL

		Private ReadOnly _spec As String

		''' <summary>
		''' The spec is only stored here. Java's URL constructor throws MalformedURLException for a
		''' bad spec, but here the failure comes later, from WebRequest.Create in openConnection.
		''' </summary>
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

		' HttpWebRequest bypasses caches and does the rest of these five by itself.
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
			java.io.IOException.Wrap(Sub() getOutputStream = New java.io.OutputStream(_request.GetRequestStream()))
		End Function

		Public Function getContentLength() As Integer
			Return CInt(Response().ContentLength)
		End Function

		Public Function getInputStream() As java.io.InputStream
			Return New java.io.InputStream(Response().GetResponseStream())
		End Function

		Public Sub disconnect()
			_request.Abort()
		End Sub

		Private Function Response() As WebResponse
			If _response Is Nothing Then
				java.io.IOException.Wrap(Sub() _response = _request.GetResponse())
			End If
			Return _response
		End Function

	End Class

End Namespace

Namespace java.util.zip

	' With nowrap, the only kind the program uses, Deflater and Inflater mean raw deflate.
	Public Class Deflater

		Public Const DEFAULT_COMPRESSION As Integer = -1

		''' <summary>
		''' The level is ignored here, so DeflateStream's own compression level applies, unlike
		''' Java's Deflater, which uses the level it is given.
		''' </summary>
		Public Sub New(ByVal level As Integer, ByVal nowrap As Boolean)
		End Sub

	End Class

	Public Class Inflater

		Public Sub New(ByVal nowrap As Boolean)
		End Sub

	End Class

	Public Class DeflaterOutputStream
		Inherits java.io.OutputStream

		Private ReadOnly _output As java.io.OutputStream

		Public Sub New(ByVal output As java.io.OutputStream, ByVal deflater As Deflater)
			MyBase.New(New DeflateStream(output.BaseStream, CompressionMode.Compress, True))
			_output = output
		End Sub

		Public Overrides Sub close()
			MyBase.close()
			_output.close()
		End Sub

	End Class

	Public Class InflaterInputStream
		Inherits java.io.InputStream

		Public Sub New(ByVal input As java.io.InputStream, ByVal inflater As Inflater)
			MyBase.New(New DeflateStream(input.BaseStream, CompressionMode.Decompress))
		End Sub

	End Class

End Namespace

Namespace java.util

	Public Interface Enumeration
		Function hasMoreElements() As Boolean
		Function nextElement() As Object
	End Interface

	<System.Serializable()> _
	Public Class Hashtable

		Private ReadOnly _table As New System.Collections.Hashtable()

		Public Function put(ByVal key As Object, ByVal value As Object) As Object
			' A null value is stored here and a null key throws ArgumentNullException, unlike
			' Java's Hashtable, whose put throws NullPointerException for either.
			put = _table(key)
			_table(key) = value
		End Function

		Public Function [get](ByVal key As Object) As Object
			Return _table(key)
		End Function

		Public Function size() As Integer
			Return _table.Count
		End Function

		Public Function elements() As Enumeration
			Return New ValueEnumeration(_table.Values)
		End Function

		Private Class ValueEnumeration
			Inherits System.Collections.Queue
			Implements Enumeration

			Public Sub New(ByVal values As System.Collections.ICollection)
				MyBase.New(values)
			End Sub

			Public Function hasMoreElements() As Boolean Implements Enumeration.hasMoreElements
				Return Count > 0
			End Function

			Public Function nextElement() As Object Implements Enumeration.nextElement
				Return Dequeue()
			End Function

		End Class

	End Class

	Public Class ArrayList

		Private ReadOnly _list As New System.Collections.ArrayList()

		Public Function add(ByVal o As Object) As Boolean
			_list.Add(o)
			Return True
		End Function

		Public Function [get](ByVal index As Integer) As Object
			' An index out of range throws ArgumentOutOfRangeException here, where Java's
			' ArrayList throws IndexOutOfBoundsException.
			Return _list(index)
		End Function

		Public Function size() As Integer
			Return _list.Count
		End Function

	End Class

	Public Class [Date]

		Friend ReadOnly Moment As System.DateTime

		Friend Sub New(ByVal moment As System.DateTime)
			Me.Moment = moment
		End Sub

	End Class

End Namespace

Namespace java.text

	' For patterns whose letters (y M d H m) mean the same to .NET's date formats.
	Public Class SimpleDateFormat

		Private ReadOnly _pattern As String

		Public Sub New(ByVal pattern As String)
			_pattern = pattern
		End Sub

		Public Function format(ByVal d As java.util.Date) As String
			Return d.Moment.ToString(_pattern, Globalization.CultureInfo.InvariantCulture)
		End Function

		Public Function parse(ByVal source As String) As java.util.Date
			' Text that does not fit the pattern exactly throws FormatException here, where Java's
			' parse throws java.text.ParseException and, being lenient by default, accepts more.
			Return New java.util.Date(System.DateTime.ParseExact(source, _pattern, Globalization.CultureInfo.InvariantCulture))
		End Function

	End Class

End Namespace

Namespace com.ms.vjsharp.lang

	Public NotInheritable Class StringImpl

		' Java's String.getBytes: the string in the platform's default charset.
		Public Shared Function getBytes(ByVal s As String) As SByte()
			Return CType(CObj(System.Text.Encoding.Default.GetBytes(s)), SByte())
		End Function

	End Class

	Public NotInheritable Class ObjectImpl

		' Java's Object.clone: a shallow copy.
		Public Shared Function clone(ByVal o As Object) As Object
			Return GetType(Object).GetMethod("MemberwiseClone", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(o, Nothing)
		End Function

		' Java's Object.toString: the class name, @ and the hash code in hex.
		Public Shared Function jloToString(ByVal o As Object) As String
			Return o.GetType().FullName & "@" & Hex(o.GetHashCode()).ToLowerInvariant()
		End Function

	End Class

End Namespace
