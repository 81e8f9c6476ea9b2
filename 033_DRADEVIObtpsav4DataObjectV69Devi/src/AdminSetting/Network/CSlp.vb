Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' SLP設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Slp")> _
Public Class CSlp
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = CType(False, String)

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortNo As String = ""

        ''' <summary>
        ''' MTUサイズ
        ''' </summary>
        ''' <remarks></remarks>
        Private myMtu As String = ""

        ''' <summary>
        ''' ルーターを経由する可能なホップ数
        ''' </summary>
        ''' <remarks></remarks>
        Private myTtl As String = ""

        ''' <summary>
        ''' ブロードキャストを使ったスキャン
        ''' </summary>
        ''' <remarks></remarks>
        Private myBroadcast As String = ""

        ''' <summary>
        ''' マルチキャストを使ったスキャン
        ''' </summary>
        ''' <remarks></remarks>
        Private myMulticast As String = ""

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Defaults to the text False. Broadcast and Multicast start empty and have no
                ' Boolean helper, so their text is whatever callers store.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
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
        ''' MTUサイズ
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
        ''' ルーターを経由する可能なホップ数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ttl() As String
            Get
                ' Stored as text, with no numeric range enforced here. The same applies to PortNo
                ' and Mtu.
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property

        ''' <summary>
        ''' ブロードキャストを使ったスキャン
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
        ''' マルチキャストを使ったスキャン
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

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CSlp
            ' All six fields are strings, so copying the references gives an independent copy.
            Dim objInfo As CSlp = New CSlp()
            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CSlp instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            ' Ordinal, case-sensitive comparison that stops at the first difference. objInfo and
            ' every field here must be non-null. An empty Broadcast and one set to False count as
            ' different.
            With objInfo
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (PortNo.Equals(.PortNo)) Then Return False
                If Not (Mtu.Equals(.Mtu)) Then Return False
                If Not (Ttl.Equals(.Ttl)) Then Return False
                If Not (Broadcast.Equals(.Broadcast)) Then Return False
                If Not (Multicast.Equals(.Multicast)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
