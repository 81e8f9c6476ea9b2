' Holds an Enable flag and a server list, serialized as a ServerList wrapper element with one
' unqualified Server child for each CServer item.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CWins
    ''' <summary>
    ''' Wins의 On/off
    ''' </summary>
    <XmlElement("Enable", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Enable As Boolean

    ''' <summary>
    ''' Wins List
    ''' </summary>
    <XmlArrayItem("Server", GetType(CServer), Form:=Schema.XmlSchemaForm.Unqualified)>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public ServerList As CServerCollection

    ''' <summary>
    ''' Creating the list here means the wrapper element is written, empty, even when no servers are
    ''' added.
    ''' </summary>
    Public Sub New()
        ServerList = New CServerCollection
    End Sub
End Class
End Namespace
