''' <summary>
''' Serializable KeyedCache carrying, as a shared field, the cache file name from ProtocolConstants.
''' </summary>
<Serializable()> _
Public Class ScoreCache
	Inherits KeyedCache

	Public Shared ReadOnly CacheFileName As String = ProtocolConstants.CacheFileName

End Class
