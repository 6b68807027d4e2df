Option Explicit On
Option Strict On


''' <summary>
''' Marked Serializable itself because the attribute does not carry over from SerializableBase.
''' </summary>
<Serializable()> _
Public Class KeyedCache
	Inherits SerializableBase

	Private _scores As java.util.Hashtable

End Class
