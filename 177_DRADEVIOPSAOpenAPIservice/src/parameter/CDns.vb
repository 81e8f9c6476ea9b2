Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' DNS infomation
''' </summary>
Public Class CDns

    ''' <summary>
    ''' Enable DNS function
    ''' </summary>
    <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Enable As Boolean

    ''' <summary>
    ''' The host
    ''' </summary>
    <XmlElement(ElementName:="HostName", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public HostName As String

    ''' <summary>
    ''' The domain.
    ''' </summary>
    <XmlElement(ElementName:="DomainName", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public DomainName As String

    ''' <summary>
    ''' The DNS server list.
    ''' </summary>
    <XmlArrayItem(ElementName:="Server", Type:=GetType(CDNSServer), Form:=Schema.XmlSchemaForm.Unqualified), _
            XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ServerList As CDNSServerCollection = New CDNSServerCollection

End Class
End Namespace
