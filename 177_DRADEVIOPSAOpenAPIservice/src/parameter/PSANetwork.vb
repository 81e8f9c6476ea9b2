' Describes network-related settings as XML-serializable classes: NetWare with its print server
' and printer lists, a network wrapper around Pswc data, NTP, Open API access and the parallel
' interface. All members are public fields, and nothing in these classes validates ports, modes or
' timeouts before they are serialized. Non-string reference members are created together with
' their owning object, so nested settings and lists exist after New. String fields left as Nothing
' are omitted from the XML, while Boolean and integer fields are always written.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Imports System.Collections.Generic

Namespace parameter
    ''' <summary>
    ''' PrintMode is free text, and nothing here ties it to which list holds entries, so PServerList
    ''' and NPrinterList may both be populated. Each list is written as a wrapper element named
    ''' after its field, with one child per entry; XmlArrayItem pairs the child names PServer and
    ''' NPrinter with their entry types. Both lists are created with the object, so an empty wrapper
    ''' element is written even when no servers or printers were added.
    ''' </summary>
    Public Class CNetWare
        '----------------------------------------
        ' Public Members
        '----------------------------------------
        ''' <summary>NetWare use flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        ''' <summary>NetWare Frame Type</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="FrameType", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FrameType As String
        ''' <summary>NetWare printing mode</summary>
        ' PServer
        ' NPrinter
        <System.Xml.Serialization.XmlElement(ElementName:="PrintMode", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PrintMode As String
        ''' <summary>List of Print Server</summary>
        <System.Xml.Serialization.XmlArrayItem(ElementName:="PServer", Type:=GetType(CPServer), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PServerList As New CPServerCollection()
        ''' <summary>List of NetWare Queue-based printer/Remote Printer</summary>
        <System.Xml.Serialization.XmlArrayItem(ElementName:="NPrinter", Type:=GetType(CNPrinter), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NPrinterList As New CNPrinterCollection()
    End Class

    ''' <summary>Network setting/state information</summary>
    Public Class CNetwork
        ''' <summary>Pswc related information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Pswc", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Pswc As New CPswc()
    End Class

    ''' <summary>NTP setting</summary>
    Public Class CNtp
        ''' <summary>NTP use flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        ''' <summary>NTP server address</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ServerAddress", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ServerAddress As String
        ''' <summary>NTP port number</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PortNo", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
    End Class

    ''' <summary>Open API setting</summary>
    Public Class COpenApi
        ''' <summary>Open API enable setting</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="OpenApiEnable", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OpenApiEnable As String
        ''' <summary>Port number</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PortNo", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        ''' <summary>User name</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserName", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String
        ''' <summary>Password</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Password", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String
        ''' <summary>SSL use flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Ssl", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Ssl As Boolean
        ''' <summary>SSL port number</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="SslPortNo", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SslPortNo As Integer
    End Class

    ''' <summary>Parallel interface setting</summary>
    Public Class CParallel
        ''' <summary>Parallel use flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        ''' <summary>Parallel mode</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Mode", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Mode As String
        ''' <summary>Product ID</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ProductID", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ProductID As String
        ''' <summary>Time out</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="TimeOut", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TimeOut As Integer
    End Class

End Namespace
