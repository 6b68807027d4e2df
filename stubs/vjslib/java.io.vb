' Stand-in for J#'s java.io streams: each Java stream reads or writes a .NET Stream, and .NET's
' I/O, network and bad-data errors come out as IOException.
Namespace java.io

	Public Class IOException
		Inherits java.lang.Exception

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal cause As System.Exception)
			MyBase.New(cause.Message, cause)
		End Sub

		Friend Shared Function Wraps(ByVal ex As System.Exception) As Boolean
			Return TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is System.Net.WebException OrElse TypeOf ex Is System.IO.InvalidDataException
		End Function

	End Class

	Public Class InputStream

		Friend ReadOnly BaseStream As System.IO.Stream

		Friend Sub New(ByVal stream As System.IO.Stream)
			BaseStream = stream
		End Sub

		''' <summary>Reads up to len bytes; -1 at the end of the stream, which closes it, as Java frees a
		''' connection whose reply has been read.</summary>
		Public Function read(ByVal b As SByte(), ByVal off As Integer, ByVal len As Integer) As Integer
			Try
				Dim count As Integer = BaseStream.Read(CType(CObj(b), Byte()), off, len)
				If count = 0 AndAlso len > 0 Then
					BaseStream.Close()
					Return -1
				End If
				Return count
			Catch ex As System.Exception When IOException.Wraps(ex)
				Throw New IOException(ex)
			End Try
		End Function

		Public Sub close()
			BaseStream.Close()
		End Sub

	End Class

	Public Class OutputStream

		Friend ReadOnly BaseStream As System.IO.Stream

		Friend Sub New(ByVal stream As System.IO.Stream)
			BaseStream = stream
		End Sub

		Public Sub write(ByVal b As SByte())
			write(b, 0, b.Length)
		End Sub

		Public Sub write(ByVal b As SByte(), ByVal off As Integer, ByVal len As Integer)
			Try
				BaseStream.Write(CType(CObj(b), Byte()), off, len)
			Catch ex As System.Exception When IOException.Wraps(ex)
				Throw New IOException(ex)
			End Try
		End Sub

		Public Overridable Sub close()
			Try
				BaseStream.Close()
			Catch ex As System.Exception When IOException.Wraps(ex)
				Throw New IOException(ex)
			End Try
		End Sub

	End Class

	Public Class BufferedInputStream
		Inherits InputStream

		Public Sub New(ByVal input As InputStream)
			MyBase.New(New System.IO.BufferedStream(input.BaseStream))
		End Sub

	End Class

	Public Class BufferedOutputStream
		Inherits OutputStream

		Public Sub New(ByVal output As OutputStream)
			MyBase.New(New System.IO.BufferedStream(output.BaseStream))
		End Sub

	End Class

	Public Class ByteArrayInputStream
		Inherits InputStream

		Public Sub New(ByVal buf As SByte())
			MyBase.New(New System.IO.MemoryStream(CType(CObj(buf), Byte())))
		End Sub

	End Class

	Public Class ByteArrayOutputStream
		Inherits OutputStream

		Public Sub New(ByVal size As Integer)
			MyBase.New(New System.IO.MemoryStream(size))
		End Sub

		Public Function toByteArray() As SByte()
			Return CType(CObj(DirectCast(BaseStream, System.IO.MemoryStream).ToArray()), SByte())
		End Function

		''' <summary>The bytes in the platform's default charset.</summary>
		Public Overrides Function ToString() As String
			Return System.Text.Encoding.Default.GetString(DirectCast(BaseStream, System.IO.MemoryStream).ToArray())
		End Function

	End Class

End Namespace
