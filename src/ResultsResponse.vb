' Parses a reply's results element into a FixtureList once, at construction, and GetResults
' returns that same list on every call.
Imports System.Xml

Public Class ResultsResponse
	Inherits StatusResponse

	Private _resultsElement As XmlElement

	Private _results As FixtureList

	Public Sub New(ByVal responseXml As String)
		MyBase.New(responseXml)
		_resultsElement = GetPayload(ProtocolConstants.ResultsElement)
		_results = FixtureList.FromElement(_resultsElement)
	End Sub

	Public Function GetResults() As FixtureList
		Return _results
	End Function

End Class
