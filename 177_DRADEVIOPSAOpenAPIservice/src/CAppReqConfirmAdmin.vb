' Carries an administrator type, a user name and a password; any of these strings left unset is
' omitted when serialized.
Imports System.Xml.Serialization

Public Class CAppReqConfirmAdmin
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AdminType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public UserName As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Password As String

End Class
