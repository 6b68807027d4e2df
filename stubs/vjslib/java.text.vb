' Stand-in for J#'s java.text.SimpleDateFormat, in local time, for patterns whose letters (y M d H m s)
' mean the same to .NET's custom date formats.
Namespace java.text

	Public Class SimpleDateFormat

		Private ReadOnly _pattern As String

		Public Sub New(ByVal pattern As String)
			_pattern = pattern
		End Sub

		Public Function format(ByVal d As java.util.Date) As String
			Return d.ToLocalDateTime().ToString(_pattern, System.Globalization.CultureInfo.InvariantCulture)
		End Function

		Public Function parse(ByVal source As String) As java.util.Date
			Return New java.util.Date(System.DateTime.ParseExact(source, _pattern, _
				System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AssumeLocal))
		End Function

	End Class

End Namespace
