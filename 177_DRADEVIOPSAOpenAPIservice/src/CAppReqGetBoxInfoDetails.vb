' Names an operator and a box; here BoxInfo is a CBoxInfoC, the same type the job list request
' uses.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqGetBoxInfoDetails
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OperatorInfo As New COperatorInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfo As New CBoxInfoC
End Class
