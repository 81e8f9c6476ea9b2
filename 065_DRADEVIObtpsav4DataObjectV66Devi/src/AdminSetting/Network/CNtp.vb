' Holds NTP client settings as six strings for XML serialization, with Boolean views over three of
' them. Enable stores "True"/"False" text and IsEnable uses VB's string-to-Boolean conversion on
' it. The IPv6 auto-obtain and auto-time flags store COMMON_ON/COMMON_OFF text and are matched
' against those constants directly. Copy and Equals cover all six strings. Reading either On/Off
' view can rewrite an empty field to "Off", which changes what a later Equals sees.
Imports System.Xml.Serialization


Namespace AdminSetting.Network

    ''' <summary>NTP情報</summary>
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

#Region "Const"
        ''' <summary>
        ''' These are the only texts the two On/Off setters write. The getters match COMMON_ON
        ''' exactly and case-sensitively, so "on" or "True" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>[共通情報]NTP 有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Holds "True"/"False" text, not COMMON_ON/COMMON_OFF, because IsEnable converts it to
        ''' Boolean; storing "On" here would make IsEnable throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>[共通情報]IPv6サーバーアドレス自動取得</summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                myIpv6ServerAddressAutoObtain = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to COMMON_OFF, so IsIpv6ServerAddressAutoObtain reads False on a new instance
        ''' without needing its normalisation step.
        ''' </summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF

        ''' <summary>[共通情報]サーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        Private myServerAddress As String = ""

        ''' <summary>[共通情報]ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Private myPortNo As String = ""

        ''' <summary>[共通情報]自動時刻設定</summary>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                myAutoTimeSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to COMMON_OFF, so IsAutoTimeSetting returns False on a new instance.
        ''' </summary>
        Private myAutoTimeSetting As String = COMMON_OFF

        ''' <summary>[共通情報]ポーリング時間</summary>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal value As String)
                myPollingTime = value
            End Set
        End Property
        ''' <summary>
        ''' Empty rather than Nothing, so Equals can compare it on a fresh instance without
        ''' throwing.
        ''' </summary>
        Private myPollingTime As String = ""

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Copy"

        ''' <summary>データコピー処理</summary>
        Public Function Copy() As CNtp

            ' All six properties are strings, so direct assignment is enough for the clone to be
            ' independent of this instance.
            Dim objNew As New CNtp

            With objNew
                '[共通情報]NTP 有効/無効
                .Enable = Me.Enable
                '[共通情報]IPv6サーバーアドレス自動取得
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                '[共通情報]サーバーアドレス
                .ServerAddress = Me.ServerAddress
                '[共通情報]ポート番号
                .PortNo = Me.PortNo
                '[共通情報]自動時刻設定
                .AutoTimeSetting = Me.AutoTimeSetting
                '[共通情報]ポーリング時間
                .PollingTime = Me.PollingTime
            End With
            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' データ比較処理
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean

            ' Comparisons are ordinal and stop at the first mismatch. An auto-time value of "" and
            ' one of "Off" differ here until IsAutoTimeSetting is read on the first, which
            ' rewrites "" to "Off". Passing Nothing for objInfo throws NullReferenceException.
            With objInfo
                '[共通情報]NTP 有効/無効
                If Not Me.Enable.Equals(.Enable) Then Return False
                '[共通情報]IPv6サーバーアドレス自動取得
                If Not Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return False
                '[共通情報]サーバーアドレス
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                '[共通情報]ポート番号
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                '[共通情報]自動時刻設定
                If Not Me.AutoTimeSetting.Equals(.AutoTimeSetting) Then Return False
                '[共通情報]ポーリング時間
                If Not Me.PollingTime.Equals(.PollingTime) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Function"
        ''' <summary>[共通情報]NTP 有効/無効[bool]</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB conversion of the stored text: "True"/"False" in any case, or numbers with
                ' "0" as False; other text throws InvalidCastException.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

        ''' <summary>[共通情報]自動時刻設定[bool]</summary>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Reading has a side effect: Nothing or an empty string is stored back as
                ' COMMON_OFF before the test. A getter call therefore changes the object's state
                ' and its later Equals result.
                If (Me.myAutoTimeSetting Is Nothing OrElse Me.myAutoTimeSetting.Length = 0) Then
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
                ' Only the exact text "On" returns True, and any other value gives False without
                ' throwing.
                If Me.myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, so values written through this view are
                ' ones the getter recognises.
                If value Then
                    Me.myAutoTimeSetting = COMMON_ON
                Else
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>[共通情報]IPv6サーバーアドレス自動取得[bool]</summary>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Applies the same rewrite of Nothing or empty text to COMMON_OFF, with the same
                ' effect on later Equals calls.
                If (Me.myIpv6ServerAddressAutoObtain Is Nothing OrElse Me.myIpv6ServerAddressAutoObtain.Length = 0) Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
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
