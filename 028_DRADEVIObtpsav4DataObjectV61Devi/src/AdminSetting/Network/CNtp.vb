' Holds the NTP time-sync settings as strings. There is an enable flag in "True"/"False" form, two
' switches in "On"/"Off" form, and server address, port and polling time as text. Copy duplicates
' all six strings, and Equals compares them in the same order. The Boolean properties translate
' between the two conventions, and the On/Off getters turn an empty or Nothing value into "Off"
' when it is read.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

        Private myEnable As String = "False"
        ''' <summary>
        ''' The field initializers can use COMMON_OFF even though it is declared further down,
        ''' because constants are resolved at compile time.
        ''' </summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myAutoTimeSetting As String = COMMON_OFF
        ''' <summary>
        ''' Polling time and port are free text, and nothing in this class parses or range-checks
        ''' them.
        ''' </summary>
        Private myPollingTime As String = ""

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return Me.myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                Me.myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        Public Property AutoTimeSetting() As String
            Get
                Return Me.myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                Me.myAutoTimeSetting = Value
            End Set
        End Property

        Public Property PollingTime() As String
            Get
                Return Me.myPollingTime
            End Get
            Set(ByVal Value As String)
                Me.myPollingTime = Value
            End Set
        End Property

        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 引  数       : なし
        '== 返  値       : CNtp
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Copy() As CNtp

            Dim objTarget As New CNtp

            With objTarget
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With

            Return objTarget

        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function [Equals](ByVal objInfo As CNtp) As Boolean

            ' Comparison is ordinal and case-sensitive, so AutoTimeSetting "On" against "on"
            ' returns False. A field left as "" also differs from one that IsAutoTimeSetting has
            ' already turned into "Off".
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) = True Then Return False
                If Not (Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain)) = True Then Return False
                If Not (Me.ServerAddress.Equals(.ServerAddress)) = True Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) = True Then Return False
                If Not (Me.AutoTimeSetting.Equals(.AutoTimeSetting)) = True Then Return False
                If Not (Me.PollingTime.Equals(.PollingTime)) = True Then Return False
            End With

            Return True

        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This uses CBool on the "True"/"False" string, unlike the On/Off properties
                ' below. Text such as "On" stored in Enable would make CBool throw
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing value is replaced with "Off"
                ' before the test. For example, a field deserialized as "" becomes "Off" and the
                ' getter returns False. The lower-case "on" is kept as it is and also returns
                ' False, since only the exact text "On" counts.
                If Me.myAutoTimeSetting Is Nothing OrElse Me.myAutoTimeSetting.Length = 0 Then Me.myAutoTimeSetting = COMMON_OFF

                If Me.myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only the two constants are written, so two instances given the same Boolean
                ' through this setter hold identical strings and pass Equals on this member.
                If Value Then
                    Me.myAutoTimeSetting = COMMON_ON
                Else
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' This follows the same normalize-then-test rule as IsAutoTimeSetting, so reading
                ' it can also change the stored value.
                If Me.myIpv6ServerAddressAutoObtain Is Nothing OrElse Me.myIpv6ServerAddressAutoObtain.Length = 0 Then Me.myIpv6ServerAddressAutoObtain = COMMON_OFF

                If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
