''' <summary>
''' Serializable base for entities with a numeric id and a string key, both set once at
''' construction. ReadNumber lets subclasses read integer attributes from XML.
''' </summary>
<Serializable()> _
Public MustInherit Class ScoredEntity
	Inherits SerializableBase

	Private _entityId As Integer


	Protected Sub New(ByVal entityId As Integer, ByVal key As String)
		_entityId = entityId
		Me.Key = key
	End Sub

	Public Function EntityId() As Integer
		Return _entityId
	End Function

	Protected Shared Function ReadNumber(ByVal element As XmlElement, ByVal name As String) As Integer
		Return CInt(element.GetAttribute(name))
	End Function

End Class
