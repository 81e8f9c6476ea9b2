' Holds SLP settings (enable flag, port, MTU, TTL, broadcast and multicast) as six strings for XML
' serialization. Every value stays free text: the class parses none of them and keeps no rule
' linking them. Copy and Equals walk the six fields in declaration order. Unlike CNtp or CNetWare,
' this class has no Boolean view of Enable.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    
    '''SLP設定用情報オブジェクト
    ''' <summary>
    ''' SLP設定用情報オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CSlp

        '----メンバ変数------------------------------------------------------------------
        Private myEnable As String = "False"
        ''' <summary>
        ''' Numeric settings such as port, MTU and TTL are kept as strings. Equals therefore treats
        ''' "64" and "064" as different values, although they denote the same number.
        ''' </summary>
        Private myPortNo As String = ""
        Private myMtu As String = ""
        Private myTtl As String = ""
        ''' <summary>
        ''' Broadcast and Multicast are plain text fields; this class does not define their accepted
        ''' spellings.
        ''' </summary>
        Private myBroadcast As String = ""
        Private myMulticast As String = ""

        '----定数------------------------------------------------------------------------

        '定数の追加

        '----Public---------------------------------------------------------------------

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Mtu
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal value As String)
                myMtu = value
            End Set
        End Property

        ''' <summary>
        ''' Ttl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property

        ''' <summary>
        ''' Broadcast
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property

        ''' <summary>
        ''' Multicast
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal value As String)
                myMulticast = value
            End Set
        End Property

        '----Functions------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSlp
            ' Copies field by field into a new instance. The strings are immutable, so the copy is
            ' independent of this object.
            Dim _ret As New CSlp
            With _ret
                ' Copy and Equals list the same six properties; any property added later must go
                ' into both.
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With
            Return _ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            ' Returns False at the first unequal field, using ordinal, case-sensitive comparison;
            ' for example, Enable "False" against "false" is a mismatch. A Nothing field here, or
            ' a Nothing argument, throws NullReferenceException instead of returning False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.Mtu.Equals(.Mtu) = False Then Return False
                If Me.Ttl.Equals(.Ttl) = False Then Return False
                If Me.Broadcast.Equals(.Broadcast) = False Then Return False
                If Me.Multicast.Equals(.Multicast) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
