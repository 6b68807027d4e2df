' Parses a reply's table element into ScoreHistory rows, one for each row element at any depth, in
' document order. GetRows hands out a fresh array on each call.
Imports System.Xml

Public Class TableResponse
	Inherits StatusResponse

	Private _tableElement As XmlElement

	Private _rows As New List(Of ScoreHistory)()

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_tableElement = GetPayload(ProtocolConstants.TableElement)
		For Each row As XmlElement In _tableElement.GetElementsByTagName(ProtocolConstants.RowElement)
			_rows.Add(ScoreHistory.FromElement(row))
		Next
	End Sub

	Public Function GetRows() As ScoreHistory()
		Return _rows.ToArray()
	End Function

End Class
