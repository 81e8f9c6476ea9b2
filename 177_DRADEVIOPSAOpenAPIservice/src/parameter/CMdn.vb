' Holds an Enable flag and an MdnTo string; a Nothing MdnTo is left out when serialized.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMdn
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="MdnTo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MdnTo As String
    End Class
End Namespace
