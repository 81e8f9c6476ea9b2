' Carries a request item, an AllKey flag and a Range. AllKey is always serialized, even when
' false, and Range exists from construction.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqGetProgramKey
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AllKey As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Range As New CRangeParam
End Class
