''' <summary>
''' Parses one league table row: the team comes from ScoreRecord's shared cache, keyed by its short
''' name, and the row adds the description and points read from the same element. Each call builds a
''' new ScoreHistory instance; only the team record underneath is reused.
''' </summary>
Public Class ScoreHistory
	Inherits ScoredEntity

	''' <summary>
	''' Shared, so every ScoreHistory instance sees the same cache.
	''' </summary>
	Private Shared _history As KeyedCache
	Private _teamName As String
	Private _description As String
	Private _score As Integer
	Private _record As ScoreRecord

	Private Sub New(ByVal record As ScoreRecord)
		MyBase.New(record.EntityId, record.Key)
		_record = record
	End Sub

	Public Shared Function FromElement(ByVal element As XmlElement) As ScoreHistory
		Dim history As New ScoreHistory(ScoreRecord.FromElement(element))
		history._teamName = history._record.TeamName
		history._description = element.GetAttribute(ProtocolConstants.DescriptionAttribute)
		history._score = ReadNumber(element, ProtocolConstants.PointsAttribute)
		Return history
	End Function

	Public Function TeamName() As String
		Return _teamName
	End Function

	Public Function Description() As String
		Return _description
	End Function

	Public Function Score() As Integer
		Return _score
	End Function

End Class
