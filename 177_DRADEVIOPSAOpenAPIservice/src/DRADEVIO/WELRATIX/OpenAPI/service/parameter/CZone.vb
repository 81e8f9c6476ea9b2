Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CZone
    ''' <summary>
    ''' 설정되게 될 시간설정
    ''' </summary>
    <XmlElement("Desired", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Desired As String
    ''' <summary>
    ''' 현재의 기기시간설정
    ''' </summary>
    <XmlElement("Current", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Current As String
End Class
End Namespace
