' Holds the NTP time-sync settings that XmlSerializer writes under the type name Ntp: the enable
' flag, IPv6 server-address auto-obtain, server address, port, automatic time setting and polling
' interval, all as strings. Copy and Equals walk the same six fields. Because there are no nested
' objects, assigning the strings gives a fully independent copy. The XmlIgnore Boolean views use
' two conventions. IsEnable converts the "True"/"False" Enable text, while IsAutoTimeSetting and
' IsIpv6ServerAddressAutoObtain map to the COMMON_ON and COMMON_OFF texts and treat a missing
' value as Off.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' Ntp種別
''' </summary>
''' <remarks></remarks>
<System.xml.serialization.XmlTypeAttribute(TypeName:="Ntp")> _
Public Class CNtp

#Region " メンバ、プロパティ"

    ''' <summary>
    ''' 共通定義On       
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_ON As String = "On"       '共通定義On
    ''' <summary>
    '''  共通定義Off
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMMON_OFF As String = "Off"     '共通定義Off

    '-------------------------------------------------------------------------------
    ' イネーブル
    '-------------------------------------------------------------------------------
    Private myEnable As String = "False"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' IPv6サーバーアドレス自動取得
    '-------------------------------------------------------------------------------
    Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
    ''' <summary>
    ''' Defaults to COMMON_OFF and follows the "On"/"Off" convention, unlike Enable, which holds
    ''' "True"/"False".
    ''' </summary>
    Public Property Ipv6ServerAddressAutoObtain() As String
        Get
            Return myIpv6ServerAddressAutoObtain
        End Get
        Set(ByVal value As String)
            myIpv6ServerAddressAutoObtain = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' サーバーアドレス
    '-------------------------------------------------------------------------------
    Private myServerAddress As String = ""

    Public Property ServerAddress() As String
        Get
            Return myServerAddress
        End Get
        Set(ByVal value As String)
            myServerAddress = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' ポート番号
    '-------------------------------------------------------------------------------
    Private myPortNo As String = ""
    ''' <summary>
    ''' The server address and port start empty and are stored without validation.
    ''' </summary>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' 時刻を自動設定する
    '-------------------------------------------------------------------------------
    Private myAutoTimeSetting As String = COMMON_OFF

    Public Property AutoTimeSetting() As String
        Get
            Return myAutoTimeSetting
        End Get
        Set(ByVal value As String)
            myAutoTimeSetting = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' 時刻自動設定時間間隔 (1-168Hour)
    '-------------------------------------------------------------------------------
    Private myPollingTime As String = ""

    ''' <summary>
    ''' Starts empty, and the setter stores any text without checking it against the hour range.
    ''' </summary>
    Public Property PollingTime() As String
        Get
            Return myPollingTime
        End Get
        Set(ByVal value As String)
            myPollingTime = value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    '''  Constructor()
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
    End Sub
#End Region

#Region " Copy/Equals "
    ''' <summary>
    ''' Copy()
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CNtp

        ' Every field is a string, so assigning each one to a new instance gives a copy with no
        ' shared mutable state.
        Dim objInfo As New CNtp

        With objInfo
            .Enable = Me.Enable
            .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .AutoTimeSetting = Me.AutoTimeSetting
            .PollingTime = Me.PollingTime
        End With

        Return (objInfo)

    End Function

    ''' <summary>
    ''' Equals()
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNtp) As Boolean

        With objInfo
            ' Comparison is ordinal and case-sensitive and stops at the first mismatch. A Nothing
            ' field on this side throws, and objInfo must not be Nothing.
            If Not Me.Enable.Equals(.Enable) Then Return (False)
            If Not Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return (False)
            If Not Me.ServerAddress.Equals(.ServerAddress) Then Return (False)
            If Not Me.PortNo.Equals(.PortNo) Then Return (False)
            If Not Me.AutoTimeSetting.Equals(.AutoTimeSetting) Then Return (False)
            If Not Me.PollingTime.Equals(.PollingTime) Then Return (False)
        End With

        Return (True)

    End Function
#End Region

#Region "コンバート用特殊変換（Xmlシリアライズ対象除外)"
    ''' <summary>
    ''' イネーブル(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Implicit conversion reads "True" or "False" in any case and reads a numeric string
            ' by value. "On" would throw InvalidCastException, so Enable has to hold the
            ' "True"/"False" form.
            Return Me.myEnable
        End Get
        Set(ByVal value As Boolean)
            Me.myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' 時刻を自動設定する(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAutoTimeSetting() As Boolean
        Get
            ' The getter repairs a Nothing or empty field to "Off" in place, so reading this
            ' property changes what AutoTimeSetting, Copy and Equals see afterwards. For example,
            ' "" becomes "Off" and then reads False.
            If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                myAutoTimeSetting = COMMON_OFF
            End If
            ' The match is ordinal and case-sensitive, so only "On" reads True, while "on" or
            ' "True" read False.
            If Me.myAutoTimeSetting.Equals(COMMON_ON) Then
                Return (True)
            Else
                Return (False)
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myAutoTimeSetting = COMMON_ON
            Else
                Me.myAutoTimeSetting = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' IPv6サーバーアドレス自動取得(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsIpv6ServerAddressAutoObtain() As Boolean
        Get
            ' The same repair-on-read as IsAutoTimeSetting applies: a Nothing or empty value is
            ' stored back as "Off" before the comparison, which changes the serialized value.
            If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
            If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                Return (True)
            Else
                Return (False)
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes COMMON_ON or COMMON_OFF, the only two texts the getter distinguishes.
            If value Then
                Me.myIpv6ServerAddressAutoObtain = COMMON_ON
            Else
                Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
