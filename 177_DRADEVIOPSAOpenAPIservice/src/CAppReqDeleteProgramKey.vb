' Carries a request item, an AllItem flag and a key number; of these, only the string fields are
' dropped while Nothing.
Imports System.Xml.Serialization

Public Class CAppReqDeleteProgramKey
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public RequestItem As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public KeyNo As String
End Class
