' Holds the SLP service settings as six text fields: enable flag, port number, MTU, TTL, and
' broadcast and multicast switches. Values are stored verbatim without range or format checks, and
' this class offers no Boolean helpers for its flags. Copy assigns the six strings to a new
' instance. The typed Equals compares them ordinally and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("Slp")> _
    Public Class CSlp

#Region "メンバー"

        ''' <summary>
        ''' Starts as "False" text while the broadcast and multicast flags start empty; Equals
        ''' treats "" and "False" as different values.
        ''' </summary>
        Private myEnable As String = "False" 'BOOL,slp機能の有効化,初期値:false(無効)
        Private myPortNo As String = "" 'ULONG,ポート番号
        Private myMtu As String = "" 'ULONG,MTU
        Private myTtl As String = "" 'ULONG,TTL
        Private myBroadcast As String = "" 'BOOL,ブロードキャスト有効/無効
        Private myMulticast As String = "" 'BOOL,マルチキャスト有効/無効

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' slp機能の有効化
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' MTU
        ''' </summary>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal value As String)
                myMtu = value
            End Set
        End Property

        ''' <summary>
        ''' TTL
        ''' </summary>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property

        ''' <summary>
        ''' ブロードキャスト
        ''' </summary>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property

        ''' <summary>
        ''' マルチキャスト
        ''' </summary>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal value As String)
                myMulticast = value
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CSlp
            Dim objNew As New CSlp
            With objNew
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Example: Enable "False" against "false" returns False here; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not Mtu.Equals(.Mtu) Then Return False
                If Not Ttl.Equals(.Ttl) Then Return False
                If Not Broadcast.Equals(.Broadcast) Then Return False
                If Not Multicast.Equals(.Multicast) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
