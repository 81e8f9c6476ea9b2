' Holds one SLP settings record as six strings that XmlSerializer writes under the type name
' "Slp". Copy produces a separate duplicate and Equals compares two records field by field. The
' constructor puts every field into a non-Nothing state. Equals relies on that, since it calls
' String.Equals on this instance's values. Callers usually construct, fill the properties, keep a
' Copy, and later call Equals to see whether anything changed.
Namespace AdminSetting.Network
    ''' <summary>SLPの情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("Slp")> _
Public Class CSlp

        ''' <summary>有効無効</summary>
        Private myEnable As String

        ''' <summary>ポート番号</summary>
        Private myPortNo As String

        ''' <summary>MTU</summary>
        Private myMtu As String

        ''' <summary>TTL</summary>
        Private myTtl As String

        ''' <summary>Broadcast</summary>
        Private myBroadcast As String

        ''' <summary>Multicast</summary>
        Private myMulticast As String

        '----------
        ' プロパティ
        '----------

        ''' <summary>有効無効</summary>
        ''' <value>有効無効</value>
        ''' <returns>有効無効</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>MTU</summary>
        ''' <value>MTU</value>
        ''' <returns>MTU</returns>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property

        ''' <summary>TTL</summary>
        ''' <value>TTL</value>
        ''' <returns>TTL</returns>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property

        ''' <summary>Broadcast</summary>
        ''' <value>Broadcast</value>
        ''' <returns>Broadcast</returns>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property

        ''' <summary>Multicast</summary>
        ''' <value>Multicast</value>
        ''' <returns>Multicast</returns>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property

        ''' <summary>コンストラクタ。</summary>
        Public Sub New()

            ' Enable keeps a boolean as text, and Boolean.FalseString is "False", so a fresh
            ' record reads as disabled. The other five fields start as empty strings rather than
            ' Nothing.
            myEnable = Boolean.FalseString
            myPortNo = String.Empty

            myMtu = String.Empty
            myTtl = String.Empty
            myBroadcast = String.Empty
            myMulticast = String.Empty

        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CSlp

            ' Starts from a constructed instance and overwrites all six fields through the
            ' setters. Because strings are immutable, shared references still leave the records
            ' independent.
            Dim returnInfo As New CSlp

            With returnInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With

            Return returnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            ' String.Equals compares ordinally and is case-sensitive, so "False" and "false"
            ' differ. A Nothing objInfo, or a Nothing field on this instance, raises
            ' NullReferenceException. A Nothing field on objInfo gives False.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                ' Checks stop at the first mismatch. For example, a fresh record against a copy
                ' whose PortNo is "1000" passes the Enable check and returns False here, leaving
                ' the last four fields unchecked.
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.Mtu.Equals(.Mtu) Then Return False
                If Not Me.Ttl.Equals(.Ttl) Then Return False
                If Not Me.Broadcast.Equals(.Broadcast) Then Return False
                If Not Me.Multicast.Equals(.Multicast) Then Return False

            End With

            ' Reached only when all six fields match.
            Return True

        End Function

    End Class
End Namespace
