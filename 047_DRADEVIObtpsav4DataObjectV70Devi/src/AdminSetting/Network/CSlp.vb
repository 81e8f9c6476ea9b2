' Holds SLP settings as six strings: an enable flag that defaults to "False", and port, MTU, TTL,
' broadcast and multicast values that default to empty. There is no conversion or checking; every
' property reads and writes its field directly. Copy transfers all six to a new instance. Equals
' compares them in order with ordinal string comparison and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' SLPクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2008/01/22
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="Slp")> _
    Public Class CSlp

#Region " Member Variables "
        ''' <summary>
        ''' Defaults to the text "False". This class has no Boolean view, so callers work with the
        ''' text directly.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' All values are kept as text, so Equals compares them as strings: "1500" and " 1500"
        ''' differ.
        ''' </summary>
        Private myPortNo As String = ""
        Private myMtu As String = ""
        Private myTtl As String = ""
        Private myBroadcast As String = ""
        Private myMulticast As String = ""
#End Region

#Region " Properties "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property
#End Region

#Region " 公開メソッド "

        ''' <summary>
        ''' The constructor is empty; the field initializers above give each instance its defaults.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2008/01/22
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CSlp

            Dim objClone As New CSlp()

            ' Copies each string as it is. Strings are immutable, so the copy shares no changeable
            ' state with the original.
            objClone.Enable = Enable
            objClone.PortNo = PortNo
            objClone.Mtu = Mtu
            objClone.Ttl = Ttl
            objClone.Broadcast = Broadcast
            objClone.Multicast = Multicast

            Return objClone
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2008/01/22
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean


            ' A Nothing argument throws NullReferenceException at the first member access. A field
            ' set to Nothing throws on its own Equals call.
            With objInfo

                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not Mtu.Equals(.Mtu) Then Return False
                If Not Ttl.Equals(.Ttl) Then Return False
                If Not Broadcast.Equals(.Broadcast) Then Return False
                If Not Multicast.Equals(.Multicast) Then Return False
            End With

            ' Reached only when all six fields match.
            Return True
        End Function

#End Region

    End Class
End Namespace
