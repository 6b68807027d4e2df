''' <summary>
''' Serializable root holding a string key that only subclasses can set.
''' </summary>
<Serializable()> _
Public MustInherit Class SerializableBase

	Private _key As String


	Public Property Key() As String
		Get
			Return _key
		End Get
		Protected Set(ByVal value As String)
			_key = value
		End Set
	End Property

End Class
