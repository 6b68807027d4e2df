Option Strict On
Option Explicit On

''' <summary>The <c>IFileStore</c> interface presents an interface to methods used to 
''' manage the reading and writing of files in a standard manner. Classes that implement
''' this interface provide functionality to write objects to files, and read objects from files.</summary>
Public Interface IFileStore

	'''<summary>Used to write an object to a file. If a file with that name already exists,
	''' it may be overwritten - it all depends on implementation.</summary>		
	Sub writeObject( _
		ByVal fileName As String, _
		ByVal o As Object _
	)

	''' <summary>Used to read data serially as an object, given a fileName.</summary>
	''' <returns>An object that is serially stored in the specified file.</returns>	
	Function readObject( _
		ByVal fileName As String _
	) As Object

End Interface
