' Asks for track counters within a Range, behind an admin password; the Range exists from
' construction.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqGetTrackCounterInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Range As New CRangeParam
End Class
