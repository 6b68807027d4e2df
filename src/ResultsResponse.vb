Imports System.Xml

''' <summary>
''' Adds the results element to the status fields inherited from StatusResponse.
''' </summary>
Public Class ResultsResponse
	Inherits StatusResponse

	Private _resultsElement As XmlElement

End Class
