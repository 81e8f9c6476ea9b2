' Holds wireless interface settings: the enable flag, configuration type, SSID, channel, mode,
' data rate, authentication type, MAC address, timeout and a nested Wep block. Each is written as
' an unqualified element whose name matches its field. The string fields are left out while null,
' but Enable, Channel and TimeOut are value types, so they are always written, as false and 0 when
' unset.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CWireless
    ''' <summary>
    ''' on/off
    ''' </summary>
    <XmlElement("Enable", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Enable As Boolean
    ''' <summary>
    ''' Configuration Type 
    ''' </summary>
    <XmlElement("Type", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Type As String
    ''' <summary>
    ''' SSID
    ''' </summary>
    <XmlElement("Ssid", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Ssid As String
    ''' <summary>
    ''' Channel
    ''' </summary>
    <XmlElement("Channel", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Channel As Integer
    ''' <summary>
    ''' Mode
    ''' </summary>
    <XmlElement("Mode", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Mode As String
    ''' <summary>
    ''' Data Rate
    ''' </summary>
    <XmlElement("DataRate", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public DataRate As String
    ''' <summary>
    ''' Authentication Tyep
    ''' </summary>
    <XmlElement("AuthenticationType", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public AuthenticationType As String
    ''' <summary>
    ''' MacAddress is serialized as a plain string, so its format is neither checked nor normalized
    ''' here.
    ''' </summary>
    <XmlElement("MacAddress", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public MacAddress As String
    ''' <summary>
    ''' 유효기간
    ''' </summary>
    <XmlElement("TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public TimeOut As Integer

    ''' <summary>
    ''' Wep nests the full CWep structure, including its KeyList wrapper.
    ''' </summary>
    <XmlElement("Wep", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Wep As CWep

    ''' <summary>
    ''' Creating Wep here means a new instance always writes a Wep element with an empty key list,
    ''' and callers can set Wep fields without a null check.
    ''' </summary>
    Public Sub New()
        Wep = New CWep
    End Sub
End Class
End Namespace
