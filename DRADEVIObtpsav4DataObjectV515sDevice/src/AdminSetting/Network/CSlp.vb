' Holds six SLP settings as strings under the XML type name Slp, storing each value as given with
' no checks. Copy builds a new instance from the six values, and Equals compares the same six in
' the same order. Keeping the two methods in step is what lets a copy compare equal to its source,
' so any new property belongs in both.
Namespace AdminSetting.Network
    ''' <summary>
    ''' SLP\BM M/F号機のみ利用
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Slp")> _
    Public Class CSlp
        ''' <summary>
        ''' Enable defaults to "False" and the other five to empty strings, so a new instance has no
        ''' Nothing field for Equals to trip on.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        Private myMtu As String = ""
        Private myTtl As String = ""
        Private myBroadcast As String = ""
        Private myMulticast As String = ""

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property Mtu() As String
            Get
                Return Me.myMtu
            End Get
            Set(ByVal Value As String)
                Me.myMtu = Value
            End Set
        End Property

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property Ttl() As String
            Get
                Return Me.myTtl
            End Get
            Set(ByVal Value As String)
                Me.myTtl = Value
            End Set
        End Property

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property Broadcast() As String
            Get
                Return Me.myBroadcast
            End Get
            Set(ByVal Value As String)
                Me.myBroadcast = Value
            End Set
        End Property

        ''' <summary>SLP設定を持ちます。</summary>
        Public Property Multicast() As String
            Get
                Return Me.myMulticast
            End Get
            Set(ByVal Value As String)
                Me.myMulticast = Value
            End Set
        End Property

        ''' <summary>
        ''' "SLP設定"のコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy※DeepCopy済みの自身のインスタンスを返却
        ''' </summary>
        Public Function Copy() As CSlp
            ' Copying the string references is sufficient, since strings cannot be changed in
            ' place.
            Dim ret As New CSlp
            With ret
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Equalsの実装
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean
            ' Stops with False at the first field whose text differs under ordinal, case-sensitive
            ' comparison. objInfo must not be Nothing. A Nothing field on this side throws, while
            ' a Nothing field on the other side only gives False. Example: Ttl "" against "0"
            ' returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.Mtu.Equals(.Mtu) Then Return False
                If Not Me.Ttl.Equals(.Ttl) Then Return False
                If Not Me.Broadcast.Equals(.Broadcast) Then Return False
                If Not Me.Multicast.Equals(.Multicast) Then Return False
            End With
            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function
    End Class
End Namespace
