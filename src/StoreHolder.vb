''' <summary>
''' Ensures a product-named folder exists under application data and shares one BinaryFileStore
''' rooted in it.
''' </summary>
Public Class StoreHolder

	Private Shared _fileStore As IFileStore = New BinaryFileStore(Directory.CreateDirectory(Path.Combine( _
		Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)).FullName)

	Public Shared Function FileStore() As IFileStore
		Return _fileStore
	End Function

End Class
