' Holds the SNTP time-server settings, with defaults set in the constructor, serialized under the
' XML type name Ntp. Enable keeps "True"/"False" text converted with CBool and CStr, while the
' IPv6 auto-obtain and automatic time-adjust flags keep "On"/"Off" text. The Boolean getters for
' those two flags also repair empty text by writing "Off" into the field. Reading them can
' therefore change what Copy, Equals and serialization see afterwards.
Namespace AdminSetting.Network

    ''' <summary> SNTPサーバー設定 </summary>
    <Xml.Serialization.XmlType(TypeName:="Ntp")> _
    Public Class CNtp


        ''' <summary> コンストラクタ </summary>
        Public Sub New()
            ' Enable starts as "False" and the two On/Off flags as COMMON_OFF, matching the form
            ' each Is* property reads; address, port and polling time start empty.
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
            myServerAddress = ""
            myPortNo = ""
            myAutoTimeSetting = COMMON_OFF
            myPollingTime = ""
        End Sub

        ''' <summary> SNTPを使用する/しない </summary>
        Private myEnable As String
        ''' <summary> IPv6 DHCP自動取得の結果を優先するか否か </summary>
        Private myIpv6ServerAddressAutoObtain As String
        ''' <summary> SNTPサーバーアドレス </summary>
        Private myServerAddress As String
        ''' <summary> SNTPサーバーポート番号 </summary>
        Private myPortNo As String
        ''' <summary> 時刻設定の自動調整 </summary>
        Private myAutoTimeSetting As String
        ''' <summary> ポーリングタイム </summary>
        Private myPollingTime As String

        ' #### 以下共通
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>ネットワーク設定の"SNTPを使用する"</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>"IPv6 DHCP自動取得の結果を優先する"</summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property
        ''' <summary>"SNTPサーバーアドレス"</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>"SNTPサーバーポート番号"</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>"時刻設定の自動調整"</summary>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                myAutoTimeSetting = Value
            End Set
        End Property
        ''' <summary>"ポーリングタイム"</summary>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal Value As String)
                myPollingTime = Value
            End Set
        End Property
        ''' <summary>クラスのコピー </summary>
        Public Function Copy() As CNtp
            ' Every field is a string, so plain assignment of all six gives a copy that shares no
            ' mutable state. Each assignment overwrites the default that the constructor just set.
            Dim objInfo As New CNtp

            With objInfo
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With

            Return objInfo
        End Function

        ''' <summary>クラスの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            ' Compares the six text fields ordinally and case-sensitively, returning False at the
            ' first difference. An empty flag and "Off" differ here until IsAutoTimeSetting or
            ' IsIpv6ServerAddressAutoObtain has been read and has replaced the empty text. A
            ' Nothing argument throws NullReferenceException.
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False) Then Return False
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then Return False
                If (Me.PortNo.Equals(.PortNo) = False) Then Return False
                If (Me.AutoTimeSetting.Equals(.AutoTimeSetting) = False) Then Return False
                If (Me.PollingTime.Equals(.PollingTime) = False) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Applies CBool to the Enable text, so empty text throws InvalidCastException. The setter
        ''' writes "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Reading has a side effect: Nothing or empty text is first replaced by "Off" in the
        ''' field, and then True is returned only for exactly "On". For example, after
        ''' AutoTimeSetting = "", reading this returns False and AutoTimeSetting now returns "Off".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                'Default値セットするため
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If

                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same repair-then-compare rule as IsAutoTimeSetting, applied to the IPv6 auto-obtain
        ''' flag. The setter writes "On" or "Off".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                'Default値セットするため
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If

                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
