' Combines operator, box and range for a job list. All three nested objects are created with the
' request, so none is missing unless it is replaced with Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqGetBoxJobList
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OperatorInfo As New COperatorInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfo As New CBoxInfoC
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Range As New CRangeParam
End Class
