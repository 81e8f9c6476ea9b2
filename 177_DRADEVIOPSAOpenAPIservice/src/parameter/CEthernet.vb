Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' A class that contains the Ethernet information.
''' </summary>
Public Class CEthernet

    ''' <summary>
    ''' Whether enable the protocol.
    ''' </summary>
    <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Enable As Boolean

    ''' <summary>
    ''' The Ethernet card type. 
    ''' </summary>
    <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Type As String

    ''' <summary>
    ''' The mac address of Ethernet
    ''' </summary>
    <XmlElement(ElementName:="MacAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MacAddress As String

    ''' <summary>
    ''' Ethernet speed.
    ''' </summary>
    <XmlElement(ElementName:="SpeedConfig", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SpeedConfig As String

    ''' <summary>
    ''' Current speed of the Ethernet.
    ''' </summary>
    <XmlElement(ElementName:="CurrentSpeed", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public CurrentSpeed As String

    ''' <summary>
    ''' The value time out.
    ''' </summary>
    <XmlElement(ElementName:="TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TimeOut As Integer
End Class
End Namespace
