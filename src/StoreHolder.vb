Public Class StoreHolder

	''' <summary>
	''' Declared as IFileStore, so any implementation, BinaryFileStore among them, can be held here.
	''' </summary>
	Private Shared _fileStore As IFileStore

	Public Shared ReadOnly Property FileStore() As IFileStore
		Get
			If _fileStore Is Nothing Then
				Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
				Directory.CreateDirectory(folder)
				_fileStore = New BinaryFileStore(folder)
			End If
			Return _fileStore
		End Get
	End Property

End Class
