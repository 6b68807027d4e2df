''' <summary>
''' Marked again here; _entityId is written together with the inherited _key.
''' </summary>
<Serializable()> _
Public MustInherit Class ScoredEntity
	Inherits SerializableBase

	Private _entityId As Integer

End Class
