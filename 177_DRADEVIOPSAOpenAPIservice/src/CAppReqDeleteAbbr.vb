' Holds an abbreviation number and an AllItem flag; the Boolean is serialized even when false.
Imports System.Xml.Serialization

Public Class CAppReqDeleteAbbr
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AbbrNo As String
End Class
