' Describes one version entry with three unqualified string elements: Name, Code and Type. Each
' stays null until assigned, and XmlSerializer leaves a null string element out of the output.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CVersion
    ''' <summary>
    ''' 버전명
    ''' </summary>
    <XmlElement("Name", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Name As String
    ''' <summary>
    ''' 버전번호
    ''' </summary>
    <XmlElement("Code", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Code As String
    ''' <summary>
    ''' 버전구분
    ''' </summary>
    <XmlElement("Type", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Type As String

End Class
End Namespace
