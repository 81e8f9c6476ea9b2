' Holds the settings of one Ethernet interface as strings: enable flag, type, MAC address,
' configured and current speed, and timeout. The public constants list candidate values for Type
' and SpeedConfig. XmlSerializer reads and writes the properties under the InterfaceSetting XML
' namespace. Copy duplicates every property and Equals compares them in the same order, so both
' must be kept in step when a property is added.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' Only the XML namespace is set, so the serialized type keeps the class name CEthernet.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>
        ''' Candidate Type values; nothing here validates Type, so any string is accepted and
        ''' compared as is.
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ''' <summary>
        ''' Candidate SpeedConfig values, covering automatic settings and fixed half and full
        ''' speeds. CurrentSpeed is a separate string and is not checked against SpeedConfig.
        ''' </summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

        ''' <summary>
        ''' All fields start empty rather than Nothing, which Equals depends on because it calls
        ''' String.Equals on them without a check.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (myMacAddress)
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (mySpeedConfig)
            End Get
            Set(ByVal value As String)
                mySpeedConfig = value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (myCurrentSpeed)
            End Get
            Set(ByVal value As String)
                myCurrentSpeed = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEthernet

            ' All six values are immutable strings, so direct assignment gives a copy that later
            ' setter calls on either object do not affect.
            Dim objCopyDest As New CEthernet
            With objCopyDest
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean

            ' objInfo must not be Nothing. Each String.Equals is ordinal and case-sensitive and
            ' the method returns at the first difference, so Enable "true" against "True" makes
            ' the result False.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If

                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
                    Return False
                End If

                ' CurrentSpeed takes part in equality, so two objects with the same configuration
                ' but a different reported speed compare unequal.
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

            End With

            Return True

        End Function


    End Class
End Namespace
