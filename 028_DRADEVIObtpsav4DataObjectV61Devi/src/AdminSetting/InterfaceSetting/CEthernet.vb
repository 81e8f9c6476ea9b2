' Holds one Ethernet interface's settings as plain strings so that XmlSerializer can write and
' read the object and callers can copy and compare it. Every property reads and writes its private
' field directly, with no validation. The constructor sets all six fields to empty strings. Copy
' builds a field-by-field duplicate, and Equals compares the six strings in declaration order,
' returning False at the first mismatch. The public constants list the texts that Type and
' SpeedConfig are expected to hold, but the setters accept any string.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' The XmlType attribute places this type in the given XML namespace when XmlSerializer writes it.
''' Only the public read/write properties are serialized; the private fields and the constants are
''' not.
''' </summary>
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CEthernet
    Private myEnable As String

    ''' <summary>
    ''' 有効/無効
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myType As String

    ''' <summary>
    ''' Candidate values for Type. The setter does not check against them, so a caller recognises
    ''' the interface kind by comparing Type with these constants.
    ''' </summary>
    Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
    Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
    Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

    ''' <summary>
    ''' Ethernet機能インターフェースタイプ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myMacAddress As String

    ''' <summary>
    ''' ハードウェアアドレス
    ''' </summary>
    Public Property MacAddress() As String
        Get
            Return myMacAddress
        End Get
        Set(ByVal Value As String)
            myMacAddress = Value
        End Set
    End Property

    Private mySpeedConfig As String

    ''' <summary>
    ''' Candidate values for SpeedConfig. Equals matches them exactly and case-sensitively, so
    ''' "AutoConfig" and "autoconfig" count as different settings.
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
    ''' 現在のスピード設定
    ''' </summary>
    Public Property SpeedConfig() As String
        Get
            Return mySpeedConfig
        End Get
        Set(ByVal Value As String)
            mySpeedConfig = Value
        End Set
    End Property

    Private myCurrentSpeed As String

    ''' <summary>
    ''' 現在のスピード
    ''' </summary>
    Public Property CurrentSpeed() As String
        Get
            Return myCurrentSpeed
        End Get
        Set(ByVal Value As String)
            myCurrentSpeed = Value
        End Set
    End Property

    Private myTimeOut As String

    ''' <summary>
    ''' 無通信お知らせまでの時間
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Every field starts as an empty string rather than Nothing. This lets Equals call
    ''' String.Equals on each of this instance's properties without a null check.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myType = ""
        myMacAddress = ""
        mySpeedConfig = ""
        myCurrentSpeed = ""
        myTimeOut = ""
    End Sub

    ''' <summary>
    ''' Strings are immutable, so assigning each property gives the copy values that later changes
    ''' to this instance cannot alter.
    ''' </summary>
    Public Function Copy() As CEthernet
        Dim tmp As New CEthernet
        With tmp
            .Enable = Me.Enable
            .Type = Me.Type
            .MacAddress = Me.MacAddress
            .SpeedConfig = Me.SpeedConfig
            .CurrentSpeed = Me.CurrentSpeed
            .TimeOut = Me.TimeOut
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, because the With block reads its properties. Each field is
    ''' compared ordinally. For example, an empty TimeOut here against "30" in objInfo returns False
    ''' once the first five fields have matched.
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
