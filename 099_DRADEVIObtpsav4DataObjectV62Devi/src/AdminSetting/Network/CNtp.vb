' Holds NTP time-sync settings as strings for XML serialization, using two textual conventions.
' Enable holds "True" or "False" and is read by CBool. AutoTimeSetting and
' Ipv6ServerAddressAutoObtain hold "On" or "Off" and are read by comparing against COMMON_ON. The
' XmlIgnore Boolean views translate between these forms, and the On/Off getters also rewrite an
' empty or Nothing value to "Off". Copy and Equals cover the same six string values.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' NTPデータクラス
    ''' </summary>
    <XmlType(TypeName:="Ntp")> Public Class CNtp

#Region "Public定数"

        ''' <summary>On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>Off</summary>
        Public Const COMMON_OFF As String = "Off"


#End Region

        ''' <summary>使用するかを取得・設定します</summary>
        ''' <value>使用する/使用しない</value>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' This must hold text that CBool understands. "On" here would make IsEnable throw
        ''' InvalidCastException, because this flag does not use the COMMON_ON/COMMON_OFF
        ''' convention.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>IPv6 NTP Server Addressを自動取得するかを取得および設定します。</summary>
        ''' <value>自動取得する/しない(文字列表現)</value>
        ''' <remarks></remarks>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        ''' <summary>
        ''' The field stores COMMON_ON or COMMON_OFF and starts as "Off". Its Boolean view is
        ''' IsIpv6ServerAddressAutoObtain.
        ''' </summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        ''' <summary>サーバーアドレスを取得・設定します</summary>
        ''' <value>サーバーアドレス</value>
        ''' <remarks></remarks>
        Private myServerAddress As String = ""
        ''' <summary>
        ''' The value is free text with an empty default and is not validated here.
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>ポート番号を取得・設定します</summary>
        ''' <value>ポート番号</value>
        ''' <remarks></remarks>
        Private myPortNo As String = ""
        ''' <summary>
        ''' The port is kept as text with an empty default. This class neither parses nor
        ''' range-checks it.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>機器起動時にPollingするかを取得・設定します</summary>
        ''' <value>機器起動時にPollingする/しない(文字列表現)</value>
        Private myAutoTimeSetting As String = COMMON_OFF
        ''' <summary>
        ''' This is read through IsAutoTimeSetting, which treats only the exact text "On" as True.
        ''' </summary>
        Public Property AutoTimeSetting() As String
            Get
                Return Me.myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                Me.myAutoTimeSetting = value
            End Set
        End Property

        ''' <summary>Pollingする時間</summary>
        Private myPollingTime As String = ""
        ''' <summary>
        ''' The value is free-form text with an empty default. This class does not parse it.
        ''' </summary>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal value As String)
                myPollingTime = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーを各プロパティで行います。</remarks>
        Public Function Copy() As CNtp

            ' All six values are immutable strings, so assigning them leaves the copy with no
            ' shared mutable state.
            Dim objNew As New CNtp()

            With objNew
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較を各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean

            ' objInfo must not be Nothing. The comparisons are ordinal and case-sensitive. For
            ' example, AutoTimeSetting "" and "Off" compare unequal here, although both read as
            ' False through IsAutoTimeSetting.
            With objInfo
                If Me.Enable.Equals(.Enable) = False _
                        OrElse Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False _
                        OrElse Me.ServerAddress.Equals(.ServerAddress) = False _
                        OrElse Me.PortNo.Equals(.PortNo) = False _
                        OrElse Me.AutoTimeSetting.Equals(.AutoTimeSetting) = False _
                        OrElse Me.PollingTime.Equals(.PollingTime) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>使用するかを取得・設定します</summary>
        ''' <value>> true:使用する false:使用しない</value>
        ''' <remarks>変数IsEnableはboolean型ですが、Enableはstring型です</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case. The setter's CStr writes back
                ' "True" or "False".
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>機器起動時にPollingするかを取得・設定します</summary>
        ''' <value>機器起動時にPollingする/しない(真偽値表現)</value>
        <XmlIgnore()> Public Property IsAutoTimeSetting() As Boolean
            Get
                ' This getter has a side effect: an empty or Nothing value is replaced by "Off" in
                ' the field. After one read, AutoTimeSetting returns "Off", and Equals against a
                ' copy still holding "" reports False.
                If Me.myAutoTimeSetting Is Nothing OrElse Me.myAutoTimeSetting.Length = 0 Then
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
                ' The match is exact and case-sensitive. "On" returns True, while "on", "True" or
                ' any other text returns False and is not rewritten.
                If Me.myAutoTimeSetting.Equals(COMMON_ON) = True Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are ever written here, so setting this property always
                ' leaves the string in the On/Off form.
                If value = True Then
                    Me.myAutoTimeSetting = COMMON_ON
                Else
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>IPv6 NTP Server Addressを自動取得する場合にTrue。それ以外(手動)の場合にFalseを返す。</summary>
        ''' <value>Boolean</value>
        <XmlIgnore()> Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' This applies the same normalization as IsAutoTimeSetting: empty or Nothing
                ' becomes "Off" in the field before the comparison, which also affects later
                ' Equals results.
                If Me.myIpv6ServerAddressAutoObtain Is Nothing OrElse Me.myIpv6ServerAddressAutoObtain.Length = 0 Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) = True Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
