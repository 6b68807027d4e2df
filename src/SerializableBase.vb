''' <summary>
''' Serializable is not inherited, so each subclass that gets serialised needs its own attribute.
''' </summary>
<Serializable()> _
Public MustInherit Class SerializableBase

	Private _key As String

End Class
