' Holds a validity window: Start and End date objects, plus an integer Period. These are written
' as unqualified Start, End and Period elements.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CValidity
    ''' <summary>
    ''' 유효기간
    ''' </summary>
    <XmlElement("Start", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public StartDateTime As CDateTime
    ''' <summary>
    ''' 종료날자
    ''' </summary>
    <XmlElement("End", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public EndDateTime As CDateTime
    ''' <summary>
    ''' 금액에 따른 정액기구 사탕방법에서 지속기간
    ''' </summary>
    <XmlElement("Period", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Period As Integer

    ''' <summary>
    ''' Creating both date objects here means that Start and End are never null on a new instance.
    ''' Period stays 0 unless it is set.
    ''' </summary>
    Public Sub New()
        StartDateTime = New CDateTime
        EndDateTime = New CDateTime
    End Sub

End Class
End Namespace
