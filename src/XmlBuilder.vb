' Base for request builders. getXML writes a request element that wraps the subclass's root
' element, fills that root through WriteBody, and returns the text without an XML declaration.
' Subclasses name the root through GetRootName and choose the reply type through ParseResponse, so
' one builder both forms a request and parses its answer.
Imports System.Text
Imports System.Xml

Public MustInherit Partial Class XmlBuilder

	Private Shared ReadOnly _encodingName As String
	Private _builder As StringBuilder
	Private _writer As XmlWriter
	Private _settings As XmlWriterSettings

	Protected Sub New()
		_builder = New StringBuilder()
		_settings = New XmlWriterSettings() With {.OmitXmlDeclaration = True}
	End Sub

	Public MustOverride Function GetRootName() As String

	Protected Overridable Sub WriteBody(ByVal writer As XmlWriter)
	End Sub

	Public MustOverride Function ParseResponse(ByVal responseXml As String) As StatusResponse

	' A game as the request knows it: its id and status.
	Protected Shared Sub WriteGame(ByVal writer As XmlWriter, ByVal game As GameState)
		writer.WriteStartElement(ProtocolConstants.GameElement)
		writer.WriteAttributeString(ProtocolConstants.IdAttribute, CStr(game.EntityId))
		writer.WriteAttributeString(ProtocolConstants.StatusAttribute, CStr(game.Status))
		writer.WriteEndElement()
	End Sub

	Private Sub WriteRootElement()
		_writer.WriteStartElement(GetRootName())
		WriteBody(_writer)
		_writer.WriteEndElement()
	End Sub

	Public Function getXML() As String
		_writer = XmlWriter.Create(_builder, _settings)
		' Clears the previous request so that repeated calls don't accumulate text.
		_builder.Remove(0, _builder.Length)
		_writer.WriteStartElement(ProtocolConstants.RequestElement)
		WriteRootElement()
		_writer.WriteEndElement()
		' Closing flushes the buffered output into the builder, which must happen before ToString.
		_writer.Close()
		Return _builder.ToString()
	End Function

End Class
