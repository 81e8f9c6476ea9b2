' Names the operator and the box to delete; both objects exist from construction unless replaced
' with Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqDeleteBox
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OperatorInfo As New COperatorInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfo As New CBoxInfo
End Class
