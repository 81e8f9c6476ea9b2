' Holds the Slp settings as six strings: an enable flag, a port number, an MTU, a TTL, and
' broadcast and multicast values. They are serialized under the XML type name Slp. Unlike several
' sibling classes, this one has no Boolean wrapper, so callers read and write Enable as text; the
' constructor's "False" is the only value here that shows its format. Copy duplicates the six
' strings, and Equals compares them in declaration order, returning at the first mismatch.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' TypeName fixes the XML type name as Slp, independent of the class name.
    ''' </summary>
    <XmlType(TypeName:="Slp")> _
    Public Class CSlp
        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Port, MTU and TTL are kept as text and are not parsed or range-checked here, so "" and
        ''' "0" are simply different values to Equals.
        ''' </summary>
        Private myPortNo As String
        Private myMtu As String
        Private myTtl As String
        Private myBroadcast As String
        Private myMulticast As String
        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Mtu
        ''' </summary>
        Public Property Mtu() As String
            Get
                Return Me.myMtu
            End Get
            Set(ByVal Value As String)
                Me.myMtu = Value
            End Set
        End Property

        ''' <summary>
        ''' Ttl
        ''' </summary>
        Public Property Ttl() As String
            Get
                Return Me.myTtl
            End Get
            Set(ByVal Value As String)
                Me.myTtl = Value
            End Set
        End Property

        ''' <summary>
        ''' Broadcast
        ''' </summary>
        Public Property Broadcast() As String
            Get
                Return Me.myBroadcast
            End Get
            Set(ByVal Value As String)
                Me.myBroadcast = Value
            End Set
        End Property

        ''' <summary>
        ''' Multicast
        ''' </summary>
        Public Property Multicast() As String
            Get
                Return Me.myMulticast
            End Get
            Set(ByVal Value As String)
                Me.myMulticast = Value
            End Set
        End Property
        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Enable starts as the text "False", while every other field starts empty. Each one
            ' must be non-null, because Equals calls .Equals on this instance's values.
            Me.myEnable = "False"
            Me.myPortNo = ""
            Me.myMtu = ""
            Me.myTtl = ""
            Me.myBroadcast = ""
            Me.myMulticast = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSlp
            ' The copy starts from the constructor's defaults, and each one is then overwritten
            ' below.
            Dim dataTarget As New CSlp()

            With dataTarget
                ' Strings are immutable, so copying the references still gives an independent
                ' instance. A field added to the class must be added here and in Equals.
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            ' This overload is chosen only for a statically typed CSlp argument. Comparison is
            ' ordinal and case-sensitive, so "False" and "false" count as different. A Nothing
            ' objInfo throws at the first member access.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.Mtu.Equals(.Mtu) Then
                    Return False
                End If
                If Not Me.Ttl.Equals(.Ttl) Then
                    Return False
                End If
                If Not Me.Broadcast.Equals(.Broadcast) Then
                    Return False
                End If
                If Not Me.Multicast.Equals(.Multicast) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class

End Namespace
