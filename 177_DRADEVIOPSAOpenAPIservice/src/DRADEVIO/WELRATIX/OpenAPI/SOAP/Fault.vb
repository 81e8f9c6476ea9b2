' Defines the SOAP Fault body element, carrying faultcode, faultstring and a detail that wraps a
' service result object. The constructors chain so that detail and its Result exist on a new
' instance.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP

<System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")>
Public Class Fault
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public faultcode As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public faultstring As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public detail As SOAP.FaultDetail

    ''' <summary>
    ''' Creating detail here, together with the FaultDetail constructor, lets callers set
    ''' fault.detail.Result fields without null checks.
    ''' </summary>
    Public Sub New()
        detail = New FaultDetail
    End Sub
End Class

<System.Xml.Serialization.SoapTypeAttribute([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")>
Public Class FaultDetail
    ''' <summary>
    ''' Result is written in the service namespace, while its enclosing detail element is
    ''' unqualified.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
    Public Result As DRADEVIO.PSA.OpenAPI.service.parameter.CResult

    Public Sub New()
        Result = New DRADEVIO.PSA.OpenAPI.service.parameter.CResult
    End Sub
End Class

End Namespace
