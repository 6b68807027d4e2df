' Stand-in for J#'s com.ms.vjsharp.lang helpers that give .NET objects Java's String and Object methods.
Namespace com.ms.vjsharp.lang

	Public NotInheritable Class StringImpl

		''' <summary>Java's String.getBytes: the string in the platform's default charset.</summary>
		Public Shared Function getBytes(ByVal s As String) As SByte()
			Return CType(CObj(System.Text.Encoding.Default.GetBytes(s)), SByte())
		End Function

	End Class

	Public NotInheritable Class ObjectImpl

		Private Shared ReadOnly _memberwiseClone As System.Reflection.MethodInfo = GetType(Object).GetMethod( _
			"MemberwiseClone", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

		''' <summary>Java's Object.clone: a shallow copy.</summary>
		Public Shared Function clone(ByVal o As Object) As Object
			Return _memberwiseClone.Invoke(o, Nothing)
		End Function

		''' <summary>Java's Object.toString: class name, @ and the hash code in hex.</summary>
		Public Shared Function jloToString(ByVal o As Object) As String
			Return o.GetType().FullName & "@" & Hex(o.GetHashCode()).ToLowerInvariant()
		End Function

	End Class

End Namespace
