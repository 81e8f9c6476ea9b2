' Holds print options: an on/off flag, a PrintNumber integer that defaults to 0 and must be a
' whole number in XML, and finishing choices kept as free strings that XmlSerializer passes
' through unchecked.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrintSetting
		<XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> Public Enable As Boolean
		<XmlElement(ElementName:="PrintNumber", Form:=Schema.XmlSchemaForm.Unqualified)> Public PrintNumber As Integer
		<XmlElement(ElementName:="Duplex", Form:=Schema.XmlSchemaForm.Unqualified)> Public Duplex As String
		<XmlElement(ElementName:="Staple", Form:=Schema.XmlSchemaForm.Unqualified)> Public Staple As String
		<XmlElement(ElementName:="Punch", Form:=Schema.XmlSchemaForm.Unqualified)> Public Punch As String
		<XmlElement(ElementName:="Binding", Form:=Schema.XmlSchemaForm.Unqualified)> Public Binding As String
	End Class

End Namespace
