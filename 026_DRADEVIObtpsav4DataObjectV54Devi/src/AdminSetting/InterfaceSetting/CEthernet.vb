' Holds one Ethernet interface's settings as plain strings for XML serialization, with Copy for a
' field-by-field duplicate and Equals for a field-by-field ordinal comparison. Every field starts
' as an empty string, so a new object, or one deserialized from XML that lacks some elements, can
' be compared without Nothing checks. The EthernetType and SpeedType constants supply string
' values that callers store in Type and SpeedConfig, but the class itself never checks them.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

    ''' <summary>
    ''' XmlType puts the serialized type in this XML namespace; the interface-setting classes shown
    ''' here that carry the attribute all use the same namespace string.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet
        ' Type
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ' Speed Config.
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

        ''' <summary>
        ''' The empty-string initializers keep each property non-Nothing on a new instance, which
        ''' Equals relies on because it calls String.Equals on this object's values; a property set
        ''' to Nothing makes Equals throw.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Private myMacAddress As String = ""
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Private mySpeedConfig As String = ""
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                Me.mySpeedConfig = value
            End Set
        End Property

        Private myCurrentSpeed As String = ""
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property

        Private myTimeOut As String = ""
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new object holding the same six strings; because String is immutable, a later
        ''' change to either object never shows in the other.
        ''' </summary>
        Public Function Copy() As CEthernet
            Copy = New CEthernet()
            With Copy
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
        End Function

        ''' <summary>
        ''' Compares the six properties in declaration order with String.Equals, which is ordinal
        ''' and case-sensitive, and returns False at the first mismatch; for example Enable "On"
        ''' against "on" gives False. objInfo must not be Nothing, because the With block reads its
        ''' members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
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
