Imports System.Xml

''' <summary>
''' Adds the table element to the status fields inherited from StatusResponse.
''' </summary>
Public Class TableResponse
	Inherits StatusResponse

	Private _tableElement As XmlElement

End Class
