' Parses a server reply and exposes its common parts: the status text, an optional message turned
' into a ProgramErrorState, and named payload elements for subclasses. All parsing happens in the
' constructor, so malformed XML fails there, and subclasses call GetPayload only after MyBase.New
' has run.
Imports System.Xml

Public Class StatusResponse

	Private _responseDocument As XmlDocument
	Private _rootElement As XmlElement
	Private _statusElement As XmlElement
	Private _messageElement As XmlElement
	Private _responseStatus As String

	Public Function getResponseStatus() As String
		Return _responseStatus
	End Function

	Public Sub New(ByVal responseXml As String)
		_responseDocument = New XmlDocument()
		_responseDocument.LoadXml(responseXml)
		_rootElement = _responseDocument.DocumentElement
		' The indexer finds only a direct child of the root with that name, and gives Nothing when
		' there is none.
		_statusElement = _rootElement(ProtocolConstants.StatusElement)
		_messageElement = _rootElement(ProtocolConstants.MessageElement)
		' Status is Nothing when the reply has no status element.
		_responseStatus = _statusElement?.InnerText
	End Sub

	' The payload element of that name; an empty one when the reply has none.
	Protected Function GetPayload(ByVal name As String) As XmlElement
		Return If(_rootElement(name), _responseDocument.CreateElement(name))
	End Function

	Public Function getSystemMessage() As ProgramErrorState
		If _messageElement Is Nothing Then
			Return Nothing
		End If
		' The action attribute must hold an integer, because XmlConvert throws when it is missing
		' or not numeric.
		Return New ProgramErrorState(_messageElement.InnerText, _messageElement.GetAttribute(ProtocolConstants.TitleAttribute), _
			CType(XmlConvert.ToInt32(_messageElement.GetAttribute(ProtocolConstants.ActionAttribute)), ProgramErrorState.ErrorAction))
	End Function

End Class
