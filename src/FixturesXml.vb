Option Explicit On
Option Strict On




Partial Public Class FixturesXml
	Inherits XmlBuilder


	Private Shared ReadOnly GUF_ELEMENT_GROUP_FIXTURES As String

	''' <summary>
	''' Public field that stays Nothing until a caller fills it.
	''' </summary>
	Public ScoreValues As Integer()

End Class
