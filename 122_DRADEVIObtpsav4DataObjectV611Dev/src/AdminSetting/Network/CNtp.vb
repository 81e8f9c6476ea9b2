' Holds the NTP client settings as text for XML serialization: enable flag, server address, port,
' polling time, and two switches for IPv6 server address auto-obtain and automatic time setting.
' The enable flag uses "True"/"False" text while the two switches use the "On"/"Off" constants,
' and the Is* properties bridge each of them to Boolean by its own rule. The switch getters
' replace a missing or empty value with "Off" in the field itself. Reading them can therefore
' change what Copy, Equals and serialization see afterwards.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlTypeAttribute("Ntp")> _
    Public Class CNtp

#Region "メンバー"

        ''' <summary>
        ''' Boolean.FalseString is "False", so IsEnable converts it directly; this flag does not use
        ''' the On/Off constants below.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString 'ntp有効/無効,初期値：無効
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        Private myServerAddress As String = "" 'サーバアドレス,初期値：""
        Private myPortNo As String = ""    'ポート番号
        Private myAutoTimeSetting As String = COMMON_OFF '自動時刻設定
        Private myPollingTime As String = "" 'ポーリング時間,初期値：""

#End Region

#Region "定数"

        ''' <summary>
        ''' Text for the two switch fields; the Is* getters compare against "On" case-sensitively,
        ''' so "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

        ''' <summary>ntp有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal argVal As String)
                myEnable = argVal
            End Set
        End Property

        ''' <summary>
        ''' IPv6サーバーアドレス自動取得
        ''' </summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property

        ''' <summary>サーバアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal argVal As String)
                myServerAddress = argVal
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal argVal As String)
                myPortNo = argVal
            End Set
        End Property

        ''' <summary>自動時刻設定</summary>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal argVal As String)
                myAutoTimeSetting = argVal
            End Set
        End Property

        ''' <summary>ポーリング時間</summary>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal argVal As String)
                myPollingTime = argVal
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies the six text values; strings are immutable, so the new object shares no state
        ''' that can change.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim objNew As New CNtp
            With objNew
                .Enable = Enable
                .Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .AutoTimeSetting = AutoTimeSetting
                .PollingTime = PollingTime

            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Ordinal comparison of all six members, and objInfo must not be Nothing. Example: an
        ''' empty AutoTimeSetting and "Off" compare unequal until IsAutoTimeSetting has been read on
        ''' that side and has normalized the empty value.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not AutoTimeSetting.Equals(.AutoTimeSetting) Then Return False
                If Not PollingTime.Equals(.PollingTime) Then Return False
            End With
            Return True
        End Function

#Region "プロパティ Ignore"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the "True"/"False" text directly; empty text or "On"/"Off" raises
                ' InvalidCastException, unlike the switch getters below.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", matching the initial Boolean.FalseString text.
                Me.myEnable = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Side effect: a Nothing or empty value is overwritten with "Off" before the test,
                ' so when AutoTimeSetting is "", the first read stores "Off" and returns False.
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If

                ' Any text other than exactly "On", including "ON" or "True", returns False.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so a value set here always reads back the same
                ' through the getter.
                If value Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Same normalization as the automatic time switch: Nothing or empty becomes "Off"
                ' in the field before the comparison.
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If

                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
