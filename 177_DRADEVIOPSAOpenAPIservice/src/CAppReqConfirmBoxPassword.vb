' Pairs a box with its owner; both nested objects are created with the request, so both are
' serialized.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqConfirmBoxPassword
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public BoxInfo As New CBoxInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OwnerInfo As New COwnerInfo
End Class
