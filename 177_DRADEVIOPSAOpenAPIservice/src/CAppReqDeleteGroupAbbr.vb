' Holds a group abbreviation number and an AllItem flag, which serializes even when false.
Imports System.Xml.Serialization

Public Class CAppReqDeleteGroupAbbr
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public GroupAbbrNo As String
End Class
