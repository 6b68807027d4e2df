' Stand-in for J#'s java.util collections and Date, kept in System.Collections and DateTime.
Namespace java.util

	Public Interface Enumeration
		Function hasMoreElements() As Boolean
		Function nextElement() As Object
	End Interface

	Friend Class EnumeratorEnumeration
		Implements Enumeration

		Private ReadOnly _enumerator As System.Collections.IEnumerator
		Private _hasNext As Boolean

		Public Sub New(ByVal items As System.Collections.IEnumerable)
			_enumerator = items.GetEnumerator()
			_hasNext = _enumerator.MoveNext()
		End Sub

		Public Function hasMoreElements() As Boolean Implements Enumeration.hasMoreElements
			Return _hasNext
		End Function

		Public Function nextElement() As Object Implements Enumeration.nextElement
			Dim current As Object = _enumerator.Current
			_hasNext = _enumerator.MoveNext()
			Return current
		End Function

	End Class

	<System.Serializable()> _
	Public Class Hashtable

		Private ReadOnly _table As New System.Collections.Hashtable()

		''' <summary>Stores value under key and returns the value it replaces, or Nothing.</summary>
		Public Function put(ByVal key As Object, ByVal value As Object) As Object
			Dim previous As Object = _table(key)
			_table(key) = value
			Return previous
		End Function

		Public Function [get](ByVal key As Object) As Object
			Return _table(key)
		End Function

		Public Function size() As Integer
			Return _table.Count
		End Function

		Public Function elements() As Enumeration
			Return New EnumeratorEnumeration(_table.Values)
		End Function

	End Class

	Public Class ArrayList

		Private ReadOnly _list As New System.Collections.ArrayList()

		Public Function add(ByVal o As Object) As Boolean
			_list.Add(o)
			Return True
		End Function

		Public Function [get](ByVal index As Integer) As Object
			Return _list(index)
		End Function

		Public Function size() As Integer
			Return _list.Count
		End Function

	End Class

	''' <summary>A moment as milliseconds since 1 January 1970 UTC.</summary>
	Public Class [Date]

		Private Shared ReadOnly Epoch As New System.DateTime(1970, 1, 1, 0, 0, 0, System.DateTimeKind.Utc)
		Private ReadOnly _time As Long

		Public Sub New()
			Me.New(System.DateTime.UtcNow)
		End Sub

		Public Sub New(ByVal time As Long)
			_time = time
		End Sub

		Friend Sub New(ByVal moment As System.DateTime)
			_time = CLng((moment.ToUniversalTime() - Epoch).TotalMilliseconds)
		End Sub

		Public Function getTime() As Long
			Return _time
		End Function

		Friend Function ToLocalDateTime() As System.DateTime
			Return Epoch.AddMilliseconds(_time).ToLocalTime()
		End Function

	End Class

End Namespace
