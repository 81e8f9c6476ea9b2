' Describes one key with four unqualified elements: Index, Type, Length, and KeyString, which is
' written under the element name String. Index defaults to 0, and the null strings are left out.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CWepKey
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Index As Integer
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Type As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Length As String
    <XmlElement("String", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public KeyString As String
End Class
End Namespace
