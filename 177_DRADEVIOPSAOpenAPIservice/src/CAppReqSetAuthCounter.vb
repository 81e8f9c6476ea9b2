' Sets the authentication counters of one entry, chosen by number and user type, behind an admin
' password. Copy and print share the CCounterInfo type, while scan, fax and other counters each
' have their own type. Every counter object is built at construction, so all five are serialized
' even when only one is filled in. A caller that wants to leave a group out has to set that field
' to Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqSetAuthCounter
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public CopyCounterInfo As New CCounterInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public PrintCounterInfo As New CCounterInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ScanCounterInfo As New CScanCounterInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public FaxCounterInfo As New CFaxCounterInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OtherCounterInfo As New COtherCounterInfo

End Class
