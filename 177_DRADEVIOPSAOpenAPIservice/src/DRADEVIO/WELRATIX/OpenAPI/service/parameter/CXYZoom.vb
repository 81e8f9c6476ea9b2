Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CXYZoom
    ''' <summary>
    ''' 확대/축소 률
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public X As Integer
    ''' <summary>
    ''' 확대/축소 률
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Y As Integer
End Class
End Namespace
