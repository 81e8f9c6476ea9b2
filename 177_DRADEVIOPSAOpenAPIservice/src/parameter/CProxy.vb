' Holds proxy settings: an on/off flag, a server address, a port number that defaults to 0, and
' user name and password strings written as plain XML element text.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CProxy
		<XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> Public Enable As Boolean
		<XmlElement(ElementName:="ServerAddress", Form:=Schema.XmlSchemaForm.Unqualified)> Public ServerAddress As String
		<XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> Public PortNo As Integer
		<XmlElement(ElementName:="User", Form:=Schema.XmlSchemaForm.Unqualified)> Public User As String
		<XmlElement(ElementName:="Password", Form:=Schema.XmlSchemaForm.Unqualified)> Public Password As String
	End Class

End Namespace
