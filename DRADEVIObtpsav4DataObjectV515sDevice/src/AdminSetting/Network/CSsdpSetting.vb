' Keeps the SSDP on/off flag and the multicast TTL as strings for XML serialization as
' SsdpSetting. A Boolean view of the flag is excluded from XML with XmlIgnore. EnableSsdp and
' IsEnableSsdp share one field, with the Boolean side reading and writing the private On and Off
' constants. Copy and Equals act only on the two strings.
Namespace AdminSetting.Network
    ''' <summary>
    ''' SSDP設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

        ''' <summary>
        ''' Empty at first, so a new instance reports IsEnableSsdp as False until something sets the
        ''' flag.
        ''' </summary>
        Private myEnableSsdp As String = ""
        Private myMulticastTtlValue As String = "1" '初期値は1

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>SSDP設定を持ちます。On/Off</summary>
        Public Property EnableSsdp() As String
            Get
                Return Me.myEnableSsdp
            End Get
            Set(ByVal Value As String)
                Me.myEnableSsdp = Value
            End Set
        End Property

        ''' <summary>マルチキャストのTTL値を持ちます。</summary>
        Public Property MulticastTtlValue() As String
            Get
                Return Me.myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                Me.myMulticastTtlValue = Value
            End Set
        End Property

        ''' <summary>
        ''' "SSDP設定"のコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy※DeepCopy済みの自身のインスータンスを返却
        ''' </summary>
        ''' <returns>DeepCopy済みの自身のインスタンス</returns>
        Public Function Copy() As CSsdpSetting
            Dim ret As New CSsdpSetting

            With ret
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Equalsの実装
        ''' </summary>
        ''' <param name="objInfo">Equalsを比較するインスタンス</param>
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            With objInfo
                ' Works on the raw text, so "" and "Off" count as unequal even though IsEnableSsdp
                ' reads both as False. objInfo must not be Nothing.
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then Return False
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
            End With

            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function

        ''' <summary>SSDP設定を持ちます。On/Off</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Nothing and an empty string return False straight away. Otherwise only the exact
                ' text "On" is True under the ordinal comparison, so "on" returns False.
                If Me.myEnableSsdp Is Nothing OrElse Me.myEnableSsdp.Length = 0 Then Return False

                If Me.myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' The setter writes only "On" or "Off", so any value it stores reads back as
                    ' the same Boolean.
                    Me.myEnableSsdp = COMMON_ON
                Else
                    Me.myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
