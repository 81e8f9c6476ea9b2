' Pairs a counter name with its value. Count is a 64-bit Long, so the XML value must fit xs:long.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPmCounterInfo
		<XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> Public Name As String
		<XmlElement(ElementName:="Count", Form:=Schema.XmlSchemaForm.Unqualified)> Public Count As Long
	End Class

End Namespace
