''' <summary>
''' Represents a team, kept once per short name in the shared SharedScores cache that MainForm saves
''' on close and reloads at start. FromElement reuses a cached record when its short name is already
''' known and refreshes only the display name; the numeric id is read only when the record is first
''' created.
''' </summary>
<Serializable()> _
Public Class ScoreRecord
	Inherits ScoredEntity

	''' <summary>
	''' Public and Shared, so one ScoreCache is visible to every record and caller.
	''' </summary>
	Public Shared SharedScores As New ScoreCache()
	Private _teamName As String
	Private _shortName As String


	Private Sub New(ByVal id As Integer, ByVal shortName As String)
		MyBase.New(id, shortName)
		_shortName = shortName
	End Sub

	Public Shared Function FromElement(ByVal element As XmlElement) As ScoreRecord
		Dim shortName As String = element.GetAttribute(ProtocolConstants.ShortNameAttribute)
		Dim record As ScoreRecord = SharedScores(shortName)
		If record Is Nothing Then
			record = New ScoreRecord(ReadNumber(element, ProtocolConstants.IdAttribute), shortName)
			SharedScores.Add(record)
		End If
		record._teamName = element.GetAttribute(ProtocolConstants.NameAttribute)
		Return record
	End Function

	Public Function TeamName() As String
		Return _teamName
	End Function

End Class
