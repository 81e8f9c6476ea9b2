' Holds an Ethernet interface's settings as six strings: enable flag, interface type, MAC address,
' configured speed, current speed and time-out. Every field starts as an empty string. Copy copies
' each string into a new instance, and Equals compares them one by one in that order with exact,
' case-sensitive matching. The public constants list the type and speed values named for this
' interface, but no setter checks a value against them.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' XmlType places the serialized type in the DataObjectV69.Device.AdminSetting.InterfaceSetting
    ''' namespace, which a serializer reading the same data must match.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CEthernet
        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

        '[R/W]Enable
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        '[R/W]Type
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        ''' <summary>
        ''' These three constants, with the one just above, are the Type values named for this
        ''' class. Type accepts any other string too, and Equals then compares it like any other
        ''' value.
        ''' </summary>
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        '[R/W]MacAddress
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property
        '[R/W]SpeedConfig
        Public Const SpeedType_AutoConfig As String = "AutoConfig" '10/100/1000
        ''' <summary>
        ''' These constants, starting with the one above, are the values named for SpeedConfig. As
        ''' with Type, the setter stores whatever string it is given.
        ''' </summary>
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"  '10/100
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                Me.mySpeedConfig = value
            End Set
        End Property
        '[R/W]CurrentSpeed
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property
        '[R/W]TimeOut
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings instead of Nothing let Equals call String.Equals on every field, so two
        ''' freshly constructed instances compare equal.
        ''' </summary>
        Public Sub New()

            myEnable = ""
            myType = "" 'ver4.0
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEthernet

            ' Since strings cannot be changed in place, copying the references gives a copy whose
            ' later edits never reach the source.
            Dim objNewInstance As New CEthernet
            With objNewInstance
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean

            With objInfo
                ' Example: Enable "On" against "on" returns False at this first check, and the
                ' later fields are not read.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
