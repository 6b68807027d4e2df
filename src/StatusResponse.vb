Imports System.Xml

''' <summary>
''' Base of the response types below; each subclass adds the XML element for its own payload.
''' </summary>
Public Class StatusResponse

	Private _responseDocument As XmlDocument
	Private _rootElement As XmlElement
	Private _statusElement As XmlElement
	Private _messageElement As XmlElement
	Private _responseStatus As String

	''' <summary>
	''' Returns Nothing while _responseStatus has not been assigned.
	''' </summary>
	Public Function getResponseStatus() As String
		Return _responseStatus
	End Function

End Class
