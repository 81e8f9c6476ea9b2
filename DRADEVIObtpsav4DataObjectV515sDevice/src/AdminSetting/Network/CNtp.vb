' Holds the NTP client settings as strings, serialized under the type name Ntp. Two on/off
' conventions exist side by side. Enable stores "True"/"False" and is read with CBool, while
' AutoTimeSetting and Ipv6ServerAddressAutoObtain store COMMON_ON or COMMON_OFF. The constructor
' gives every field a value other than Nothing, which Equals depends on, and Copy copies all six
' strings into a fresh instance. The Boolean Is* properties translate between the string forms and
' Booleans and are left out of the XML, so only the strings are written.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network


    ''' <summary>
    ''' Ntp設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

        ''' <summary>
        ''' True値相当
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' False値相当
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' NTPクライアント機能
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' IPv6時 サーバーアドレスを自動取得
        ''' </summary>
        Private myIpv6ServerAddressAutoObtain As String

        ''' <summary>
        ''' NTPサーバアドレス
        ''' </summary>
        Private myServerAddress As String

        ''' <summary>
        ''' NTPポート番号
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' 自動時刻設定
        ''' </summary>
        Private myAutoTimeSetting As String

        ''' <summary>
        ''' ポーリング時間
        ''' </summary>
        Private myPollingTime As String


        ''' <summary>
        ''' NTPクライアント機能 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>NTPクライアント機能</returns>
        ''' <remarks>NTPクライアント機能 プロパティー</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' IPv6時 サーバーアドレスを自動取得 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>IPv6時 サーバーアドレスを自動取得</returns>
        ''' <remarks>IPv6時 サーバーアドレスを自動取得 プロパティー</remarks>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property

        ''' <summary>
        ''' NTPサーバアドレス プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>NTPサーバアドレス</returns>
        ''' <remarks>NTPサーバアドレス プロパティー</remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property


        ''' <summary>
        ''' NTPポート番号 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>NTPポート番号</returns>
        ''' <remarks>NTPポート番号 プロパティー</remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        ''' <summary>
        ''' 自動時刻設定 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>自動時刻設定</returns>
        ''' <remarks>自動時刻設定 プロパティー</remarks>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                myAutoTimeSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' ポーリング時間 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>ポーリング時間</returns>
        ''' <remarks>ポーリング時間 プロパティー</remarks>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal Value As String)
                myPollingTime = Value
            End Set
        End Property


        ''' <summary>
        ''' CNtpクラスのインスタンスを新しく生成す
        ''' </summary>
        ''' <remarks>CNtpクラスのインスタンスを新しく生成す</remarks>
        Public Sub New()
            ' Enable uses "False" rather than COMMON_OFF because IsEnable reads it with CBool, and
            ' CBool("Off") would throw InvalidCastException.
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
            ' Address, port and polling time start as empty strings rather than Nothing so that
            ' Equals can call String.Equals on them. Port and polling time stay as text and are
            ' not parsed in this class.
            myServerAddress = ""
            myPortNo = ""
            myAutoTimeSetting = COMMON_OFF
            myPollingTime = ""

        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ CNtpの新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks> インスタンス内のプロパティの内容で同じ値を持つ CNtpの新しいインスタンスを作成します</remarks>
        Public Function Copy() As CNtp
            ' There are no nested objects here, so assigning the six immutable strings into a
            ' default instance gives a complete copy.
            Dim objItem As New CNtp
            With objItem
                .Enable = Enable
                .Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .AutoTimeSetting = AutoTimeSetting
                .PollingTime = PollingTime
            End With
            Return objItem
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            ' Comparison is ordinal and case-sensitive, so "On" and "on" are unequal. objInfo and
            ' this instance's fields must not be Nothing; a Nothing field on objInfo only yields
            ' False.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False Then
                    Return False
                End If
                If ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If AutoTimeSetting.Equals(.AutoTimeSetting) = False Then
                    Return False
                End If
                If PollingTime.Equals(.PollingTime) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


#Region " IsHogeプロパティ "

        ''' <summary>
        ''' NTPクライアント機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only "True"/"False" or numeric text converts. If Enable has been set to "On"
                ' through the string property, this getter throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 自動時刻設定 有り/無し
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' The getter repairs a missing value by writing Nothing or "" back as "Off".
                ' Reading the property therefore changes what AutoTimeSetting and Equals see
                ' afterwards. For example, a field deserialized as "" holds "Off" after one read.
                If (Me.myAutoTimeSetting Is Nothing) OrElse (Me.myAutoTimeSetting.Length = 0) Then
                    Me.myAutoTimeSetting = COMMON_OFF
                End If

                ' Only the exact text "On" counts as True; "on", "True" and "1" all give False.
                ' This is stricter than the CBool used by IsEnable.
                If Me.myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only one of the two constants, so any value set here reads
                ' back unchanged through the getter.
                If Value Then
                    Me.myAutoTimeSetting = COMMON_ON
                Else
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' IPv6時 サーバーアドレスを自動取得 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Applies the same repair as IsAutoTimeSetting: an empty or missing value is
                ' stored as "Off" on the first read, and from then on the string property also
                ' returns "Off".
                If (Me.myIpv6ServerAddressAutoObtain Is Nothing) OrElse (Me.myIpv6ServerAddressAutoObtain.Length = 0) Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If

                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' True is stored as "On" and False as "Off", matching the exact-text test in the
                ' getter above.
                If Value Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
