' Stand-in for J#'s java.util.zip: Deflater and Inflater with nowrap, the only kind the program
' uses, are raw deflate, done by .NET's DeflateStream.
Imports System.IO.Compression

Namespace java.util.zip

	Public Class Deflater

		Public Const DEFAULT_COMPRESSION As Integer = -1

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
