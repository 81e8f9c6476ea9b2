' Holds a password change for one user authentication entry, identified by its type, user name and
' number. Every field is a string, so any field left Nothing is dropped from the XML.
Imports System.Xml.Serialization

Public Class CAppReqChangeUserAuthPassword
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public UserName As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OldPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public NewPassword As String

End Class
