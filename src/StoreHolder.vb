Public Class StoreHolder

	''' <summary>
	''' Declared as IFileStore, so any implementation, BinaryFileStore among them, can be held here.
	''' </summary>
	Private Shared _fileStore As IFileStore

End Class
