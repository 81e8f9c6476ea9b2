Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CWindowsNetwork
    ''' <summary>
    ''' 그룹명
    ''' </summary>
    <XmlElement("WorkGroup", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public WorkGroup As String
    ''' <summary>
    ''' 컴퓨터명
    ''' </summary>
    <XmlElement("Host", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Host As String
    ''' <summary>
    ''' 설명
    ''' </summary>
    <XmlElement("Comment", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Comment As String
    ''' <summary>
    ''' Scan Function on/off
    ''' </summary>
    <XmlElement("ScanFunction", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public ScanFunction As CScanFunction
    ''' <summary>
    ''' PrintFunction
    ''' </summary>
    <XmlElement("PrintFunction", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public PrintFunction As CPrintFunction
    ''' <summary>
    ''' NetBios 공용부분에 대한 정보
    ''' </summary>
    <XmlElement("Wins", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Wins As CWins

    Public Sub New()
        ScanFunction = New CScanFunction
        PrintFunction = New CPrintFunction
        Wins = New CWins
    End Sub
End Class
End Namespace
