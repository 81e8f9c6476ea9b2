' Holds one Ethernet interface's settings as six strings that XmlSerializer writes in the
' namespace given on the type. Every field starts as an empty string, so Copy and Equals work on a
' new instance without null checks. Copy duplicates the six strings. Equals compares them in
' declaration order with ordinal, case-sensitive matching and stops at the first difference. The
' public constants list candidate values for Type and SpeedConfig, but no setter checks against
' them.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' The XML namespace set here qualifies the serialized type, so XML read back must use the same
    ''' namespace for the type to match.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

#Region " Declaration "

        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        '< added: 31/12/2019 >
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        ''' <summary>
        ''' Candidate values for Type. Constants are not serialized, and the Type setter accepts any
        ''' string.
        ''' </summary>
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ''' <summary>
        ''' Candidate values for SpeedConfig; CurrentSpeed is a separate string, and nothing here
        ''' keeps the two consistent.
        ''' </summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

#End Region

#Region " Public Property "

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (Me.myMacAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value

            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (Me.mySpeedConfig)
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (Me.myCurrentSpeed)
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Explicit parameterless constructor, which XmlSerializer needs to create the object
        ''' before setting its properties.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CEthernet
            Dim objInfo As New CEthernet
            objInfo.Enable = Me.Enable
            objInfo.Type = Me.Type
            objInfo.MacAddress = Me.MacAddress
            objInfo.SpeedConfig = Me.SpeedConfig
            objInfo.CurrentSpeed = Me.CurrentSpeed
            objInfo.TimeOut = Me.TimeOut
            ' Because strings are immutable, sharing these references leaves the copy unaffected
            ' by later assignments on this instance.
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            ' Precondition: objInfo must not be Nothing, and no string field of this instance may
            ' be Nothing, because each comparison dereferences them.
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.Type.Equals(.Type) : Return (False)
                    ' MAC address text must match character for character, so "AA-BB" and "aa-bb"
                    ' compare unequal.
                    Case Not Me.MacAddress.Equals(.MacAddress) : Return (False)
                    Case Not Me.SpeedConfig.Equals(.SpeedConfig) : Return (False)
                    Case Not Me.CurrentSpeed.Equals(.CurrentSpeed) : Return (False)
                    Case Not Me.TimeOut.Equals(.TimeOut) : Return (False)
                End Select
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
