Imports System.Xml

''' <summary>
''' Adds the scores element to the status fields inherited from StatusResponse.
''' </summary>
Public Class ScoresResponse
	Inherits StatusResponse

	Private _scoresElement As XmlElement

End Class
