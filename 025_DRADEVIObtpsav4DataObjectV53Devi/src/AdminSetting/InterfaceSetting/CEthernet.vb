' Holds one Ethernet interface setting as six string values that XmlSerializer can write and read
' through the public properties, using the namespace given in the XmlType attribute and the public
' parameterless constructor. The string constants list the values Type and SpeedConfig are meant
' to take, but nothing in the class checks an assigned value against them, so any string is stored
' as given. Copy builds an independent instance field by field, and Equals compares the same six
' fields. A copy therefore compares equal to its source until either side is changed.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.InterfaceSetting

    ''' <summary>Ethernet(Common)</summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>
        ''' Every backing field starts as an empty string rather than Nothing, so a new instance can
        ''' be copied and compared at once. Equals calls String.Equals on each field of this
        ''' instance, which needs that field to hold a string.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        ''' <summary>
        ''' CurrentSpeed is stored apart from SpeedConfig and is copied and compared on its own; the
        ''' class never derives one from the other.
        ''' </summary>
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        ''' <summary>EthernetType_10_100BaseT</summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        ''' <summary>EthernetType_10_100_1000BaseT</summary>
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        ''' <summary>EthernetType_100_1000BaseT</summary>
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ''' <summary>SpeedType_AutoConfig</summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        ''' <summary>SpeedType_AutoConfig_100Mbps</summary>
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        ''' <summary>SpeedType_Half_10Mbps</summary>
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        ''' <summary>SpeedType_Full_10Mbps</summary>
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        ''' <summary>SpeedType_Half_100Mbps</summary>
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        ''' <summary>SpeedType_Full_100Mbps</summary>
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        ''' <summary>SpeedType_Half_1Gbps</summary>
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        ''' <summary>SpeedType_Full_1Gbps</summary>
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>MacAddress</summary>
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property

        ''' <summary>SpeedConfig</summary>
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal value As String)
                Me.mySpeedConfig = value
            End Set
        End Property

        ''' <summary>CurrentSpeed</summary>
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal value As String)
                Me.myCurrentSpeed = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CEthernet : 複製されたオブジェクト</returns>
        Public Function Copy() As CEthernet
            ' Strings are immutable, so assigning each property copies only the reference and the
            ' clone still shares no changeable state with this instance. Setting
            ' thisObj.SpeedConfig later leaves Me.SpeedConfig untouched.
            Dim thisObj As CEthernet = New CEthernet
            With thisObj
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Full_100Mbps" and
                ' "full_100Mbps" are unequal. The first mismatch returns False without checking
                ' the remaining fields.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            ' Reached only when all six fields matched.
            Return True
        End Function

    End Class

End Namespace
