Option Explicit On
Option Strict On


Partial Public Class ScoreXml
	Inherits XmlBuilder

	''' <summary>
	''' Shared ReadOnly, so the value is fixed once for all instances.
	''' </summary>
	Private Shared ReadOnly PMWS_ELEMENT_SCORES As String
	Private Shared ReadOnly PMWS_ELEMENT_SCORE As String
	Private _scoreText As String

End Class
