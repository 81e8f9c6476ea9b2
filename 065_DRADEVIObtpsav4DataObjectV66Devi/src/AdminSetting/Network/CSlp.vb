' Holds SLP service-discovery settings as six strings under the XML type name Slp: enable flag,
' port, MTU, TTL, broadcast and multicast. Copy fills a fresh instance with the six values. Equals
' compares them in the same order and returns False at the first difference. No Boolean view is
' offered, so the enable flag and numeric values are read and written as raw text.
Imports System.Xml.Serialization


Namespace AdminSetting.Network
    ''' <summary>SLP情報</summary>
    <XmlType(TypeName:="Slp")> _
    Public Class CSlp

#Region "Field"

#End Region

#Region "Property"

        ''' <summary>[共通情報]SLP 有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as the text "False", which is compared as a plain string in Equals.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>[共通情報]ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' The empty defaults here and below keep Equals from throwing on a freshly created
        ''' instance.
        ''' </summary>
        Private myPortNo As String = ""

        ''' <summary>[共通情報]MTU</summary>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal value As String)
                myMtu = value
            End Set
        End Property
        Private myMtu As String = ""

        ''' <summary>[共通情報]SLS TTL</summary>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property
        Private myTtl As String = ""

        ''' <summary>[共通情報]ブロードキャスト</summary>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property
        Private myBroadcast As String = ""

        ''' <summary>[共通情報]マルチキャスト</summary>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal value As String)
                myMulticast = value
            End Set
        End Property
        Private myMulticast As String = ""

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Copy"

        ''' <summary>データコピー処理</summary>
        Public Function Copy() As CSlp

            ' All six properties are immutable strings, so direct assignment gives a clone that
            ' changes independently of this one.
            Dim objNew As New CSlp

            With objNew
                '[共通情報]SLP 有効/無効
                .Enable = Me.Enable
                '[共通情報]ポート番号
                .PortNo = Me.PortNo
                '[共通情報]MTU
                .Mtu = Me.Mtu
                '[共通情報]SLS TTL
                .Ttl = Me.Ttl
                '[共通情報]ブロードキャスト
                .Broadcast = Me.Broadcast
                '[共通情報]マルチキャスト
                .Multicast = Me.Multicast
            End With
            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' データ比較処理
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            ' Uses ordinal, case-sensitive comparison, so "80" and "080" count as different ports.
            ' Passing Nothing for objInfo throws NullReferenceException.
            With objInfo
                '[共通情報]SLP 有効/無効
                If Not Me.Enable.Equals(.Enable) Then Return False
                '[共通情報]ポート番号
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                '[共通情報]MTU
                If Not Me.Mtu.Equals(.Mtu) Then Return False
                '[共通情報]SLS TTL
                If Not Me.Ttl.Equals(.Ttl) Then Return False
                '[共通情報]ブロードキャスト
                If Not Me.Broadcast.Equals(.Broadcast) Then Return False
                '[共通情報]マルチキャスト
                If Not Me.Multicast.Equals(.Multicast) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
