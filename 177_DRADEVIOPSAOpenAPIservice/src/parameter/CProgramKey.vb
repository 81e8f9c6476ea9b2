' Describes a program key entry as an XmlSerializer record. No ElementName is given, so each
' element takes its field's name. The scalar settings are strings plus one Boolean. The four
' nested mode and address objects are created with the key, so they are never Nothing on a new
' instance.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    Public Class CProgramKey
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public KeyNo As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public Entry As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public Name As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public SendGroup As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public SendMode As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public AbbrNo As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public GroupAbbrNo As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public AddressInfo As New CAddressInfo()
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public SendBasicMode As New CSendBasicMode()
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public OriginalBasicMode As New COriginalBasicMode()
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> Public SendDetailMode As New CSendDetailMode()
    End Class
End Namespace
