' Changes an administrator password, given an admin type, the old password and the new one. Unset
' strings are omitted from the XML.
Imports System.Xml.Serialization

Public Class CAppReqSetAdminPassword
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AdminType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OldPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public NewPassword As String

End Class
