' Gathers everything needed to create a box. The operator, owner and box objects are built at
' construction. LifeTime and ValidPassword are value types, so they are always serialized, as 0
' and false if never set, unlike the string-typed versions in the change request.
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppReqCreateBox
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OperatorInfo As New COperatorInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public OwnerInfo As New COwnerInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfo As New CBoxInfo
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public LifeTime As Integer
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ValidPassword As Boolean

End Class
