Imports System.Text
Imports System.Xml

Public MustInherit Partial Class XmlBuilder

	Private Shared ReadOnly _encodingName As String
	Private _builder As StringBuilder
	Private _writer As XmlWriter
	Private _settings As XmlWriterSettings

	Public MustOverride Function GetRootName() As String

	Public Function getXML() As String
		_writer = XmlWriter.Create(_builder, _settings)
		' Clears output from the previous call, because the same builder is reused.
		_builder.Remove(0, _builder.Length)
		_writer.WriteStartElement(ProtocolConstants.ez)
		__n97c95d4a578cda307d3f3237()
		_writer.WriteEndElement()
		' Close flushes pending output, so ToString has to come after it.
		_writer.Close()
		Return _builder.ToString()
	End Function

End Class
