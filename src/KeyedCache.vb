Option Explicit On
Option Strict On


''' <summary>
''' Marked Serializable itself because the attribute does not carry over from SerializableBase.
''' </summary>
<Serializable()> _
Public Class KeyedCache
	Inherits SerializableBase
	Implements IEnumerable

	''' <summary>
	''' Maps each item's Key to the item; a later Add with the same key replaces the earlier item.
	''' </summary>
	Private _scores As New java.util.Hashtable()


	Public Sub Add(ByVal item As SerializableBase)
		_scores.put(item.Key, item)
	End Sub

	Default Public ReadOnly Property Item(ByVal key As String) As SerializableBase
		Get
			Return DirectCast(_scores.get(key), SerializableBase)
		End Get
	End Property

	Public Function Count() As Integer
		Return _scores.size()
	End Function

	Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		' Enumerates values only, in the hashtable's own order, which is neither insertion order
		' nor key order.
		Dim elements As java.util.Enumeration = _scores.elements()
		While elements.hasMoreElements()
			Yield elements.nextElement()
		End While
	End Function

End Class
