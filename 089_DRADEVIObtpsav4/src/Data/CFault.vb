' Shapes an XML "Fault" element for XmlSerializer, nesting error text under detail and Result;
' public fields map to child elements of the same names.
Imports System.Xml.Serialization

Namespace Data
	<XmlRoot("Fault")> _
	Public Class CFault

		Public faultcode As String
		Public faultstring As String
		''' <summary>
		''' Initialized inline, so a new CFault already holds a CDetail and CResult, and
		''' detail.Result fields can be set without null checks.
		''' </summary>
		Public detail As New CDetail

	End Class

	Public Class CDetail
		Public Result As New CResult
	End Class

	Public Class CResult
		Public ResultInfo As String
		Public FaultRequest As String
		Public ErrorDetails As String
		Public ErrorDescription As String
	End Class

End Namespace
