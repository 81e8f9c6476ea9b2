' Holds the NTP client settings as strings serialized by XmlSerializer under the type name Ntp:
' enable flag, IPv6 server-address auto-obtain, server address, port, automatic time setting and
' polling time. Two encodings exist side by side. IsEnable converts Enable with CBool and CStr, so
' it stores "True" or "False". IsAutoTimeSetting and IsIpv6ServerAddressAutoObtain instead map
' their fields to the On and Off constants. The Boolean views are marked XmlIgnore and share their
' backing fields with the string properties, so only the strings reach the XML, and Copy and
' Equals cover those same six strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ntp")> _
    Public Class CNtp

#Region "定数・変数定義"
        ''' <summary>[Enable,Ipv6ServerAddressAutoObtain,AutoTimeSetting]用定数</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>[Enable,Ipv6ServerAddressAutoObtain,AutoTimeSetting]用定数</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "プロパティの定義"
        ''' <summary>NTP機能設定</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds On or Off when written through IsIpv6ServerAddressAutoObtain; this raw setter
        ''' stores any text unchanged.
        ''' </summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return Me.myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                Me.myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property
        ''' <summary>NTPサーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>自動時刻設定</summary>
        Public Property AutoTimeSetting() As String
            Get
                Return Me.myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                Me.myAutoTimeSetting = Value
            End Set
        End Property

        ''' <summary>ポーリング時間</summary>
        Public Property PollingTime() As String
            Get
                Return Me.myPollingTime
            End Get
            Set(ByVal Value As String)
                Me.myPollingTime = Value
            End Set
        End Property


#End Region

#Region "メンバー変数の定義"
        ''' <summary>機能の有効設定</summary>
        Private myEnable As String = "False"
        ''' <summary>機能の有効設定(Boolean)</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts text such as "True", "False" or a number. "On", "Off" or an empty
                ' string make it throw InvalidCastException, so Enable must hold a Boolean literal
                ' for this getter to work. The default "False" reads as False.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so this setter never
                ' writes the On/Off constants into Enable.
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>IPv6サーバーアドレス自動取得</summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        ''' <summary>サーバーアドレス</summary>
        Private myServerAddress As String = ""

        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>自動時刻設定</summary>
        Private myAutoTimeSetting As String = COMMON_OFF
        ''' <summary>ポーリング時間</summary>
        Private myPollingTime As String = ""

#End Region

#Region "プロパティの定義(Boolean)"
        ''' <summary>自動時刻設定(Boolean)</summary>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' A blank field is filled with Off before the comparison, so reading this property
                ' can change AutoTimeSetting and with it the result of Equals.
                If String.IsNullOrEmpty(Me.myAutoTimeSetting) Then Me.myAutoTimeSetting = COMMON_OFF
                ' Ordinal, case-sensitive test: only exactly "On" reads as True.
                If Me.myAutoTimeSetting.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then Me.myAutoTimeSetting = COMMON_ON Else Me.myAutoTimeSetting = COMMON_OFF
            End Set
        End Property
        ''' <summary>IPv6サーバーアドレス自動取得(Boolean)</summary>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Same blank-to-Off rewrite as IsAutoTimeSetting, so a read can change
                ' Ipv6ServerAddressAutoObtain.
                If String.IsNullOrEmpty(Me.myIpv6ServerAddressAutoObtain) Then Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then Me.myIpv6ServerAddressAutoObtain = COMMON_ON Else Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
            End Set
        End Property

#End Region

#Region "メソッド"
        Public Sub New()

        End Sub


        ''' <summary>
        ''' Copies the six strings through the public setters. The Boolean views need no copying
        ''' because they have no storage of their own.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim newObj As New CNtp
            With newObj
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Returns False at the first of the six strings that differs, using ordinal comparison.
        ''' objInfo must not be Nothing, and this object's strings must be non-null. Because Enable
        ''' is compared as text, "False" and "false" differ even though CBool reads both as False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.AutoTimeSetting.Equals(.AutoTimeSetting) Then Return False
                If Not Me.PollingTime.Equals(.PollingTime) Then Return False

            End With
            Return True
        End Function

#End Region


    End Class

End Namespace
