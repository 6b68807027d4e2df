Option Strict On
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.Serialization
Imports System.IO.Compression

''' <summary>The BinaryFileStore class presents an interface to methods used to 
''' manage the reading and writing of files in a standard manner.</summary>
Partial Public Class BinaryFileStore
	Implements IFileStore

#Region "Constants"

	''' <summary>Indicates whether a compressed serialization stream should
	''' be used to read or write object from a file.</summary>
	Private Const _compressedSerialization As Boolean = True

#End Region

#Region "Static variables"

	''' <summary>Used to serialise an object before writing it to a file, and to reconstruct the
	''' object when reading from a file.</summary>
	Private Shared serialiser As IFormatter = New Formatters.Binary.BinaryFormatter()

#End Region

#Region "Member variables"

	''' <summary>Holds the a value indicating whether the a compressed serialization stream
	''' should be used to read or write an object to/from a file.</summary>
	Private _resolvedCompressedSerialization As Boolean

	''' <summary>The base directory to which files will be written in the case of write, or in
	''' which files will be searched for in a read operation.</summary>
	Private _baseFileDirectory As String

#End Region

#Region "Methods"

	Public Sub New(ByVal baseFileDirectory As String)
		_baseFileDirectory = baseFileDirectory
		_resolvedCompressedSerialization = _compressedSerialization
	End Sub

	Private Function BaseFileDirectory() As String
		Return _baseFileDirectory
	End Function

	''' <summary>This method implements the WriteObject method defined within the
	''' IFileStore interface, being writes a object into a nominated file.</summary>		
	Public Overridable Sub writeObject( _
		ByVal fileName As String, _
		ByVal o As Object _
	) Implements IFileStore.writeObject

		' Checked before Path.Combine, so a null name raises the Java IllegalArgumentException and
		' not ArgumentNullException.
		If fileName Is Nothing Then
			Throw New java.lang.IllegalArgumentException(ProtocolConstants.NullFileNameMessage)
		End If

		'Get the combined value of the new value
		Dim combinedPath As String = Path.Combine(BaseFileDirectory(), fileName)
		Dim serialStream As Stream

		'Try to write to a file
		Try
			' FileMode.Create truncates any existing file, and FileShare.None keeps other handles
			' out until the stream is closed.
			serialStream = File.Open(combinedPath, FileMode.Create, FileAccess.Write, FileShare.None)

			' If a compressed serialization stream is to be used, then wrap the serialStream in
			' another stream 
			If Me._resolvedCompressedSerialization Then
				' The deflate wrapper owns the file stream: closing it flushes the last compressed
				' block and closes the file too.
				serialStream = New DeflateStream(serialStream, CompressionMode.Compress)
			End If

			' Serialisation and I/O errors reach the caller, and a partly written file can be left.
			Try
				'First attempt to serialise the specified data into the specified file
				serialiser.Serialize(serialStream, o)

			Catch ex As System.Runtime.Serialization.SerializationException
				'Nothing can be done with this exception
				Throw

			Finally
				'Make sure that the file stream is closed
				serialStream.Close()
			End Try

		Catch ex As IOException
			Throw
		End Try

	End Sub

	''' <summary>Used to read a fileName's contents (as an object) into memory.</summary>		
	Public Overridable Function readObject( _
		ByVal fileName As String _
	) As Object Implements IFileStore.readObject

		'Get the combined value of the file name/relative (to the base directory)
		'path and name
		Dim combinedPath As String = Path.Combine(BaseFileDirectory(), fileName)
		Dim serialStream As Stream

		' A missing file, undecodable compressed data or a failed deserialisation all give
		' Nothing; other I/O errors, such as a missing directory, still propagate.
		Try
			serialStream = File.Open(combinedPath, FileMode.Open, FileAccess.Read, _
				FileShare.Read)
			' This has to match the setting used for the write; a mismatch fails decoding or
			' deserialisation and returns Nothing.
			If Me._resolvedCompressedSerialization Then
				serialStream = New DeflateStream(serialStream, CompressionMode.Decompress)
			End If

			Try
				Return serialiser.Deserialize(serialStream)

			Catch ex As System.Runtime.Serialization.SerializationException
				Return Nothing

			Catch ex2 As System.IO.InvalidDataException
				Return Nothing
			Finally
				' Runs after the Return value is computed, so the stream is closed on every path.
				serialStream.Close()
			End Try

		Catch ex As FileNotFoundException
			Return Nothing
		End Try

	End Function


#End Region

End Class
