' Holds an authentication number and an AllItem flag; AuthNo is omitted from the XML while it is
' Nothing.
Imports System.Xml.Serialization

Public Class CAppReqDeleteUserAuthSetting
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String

End Class
