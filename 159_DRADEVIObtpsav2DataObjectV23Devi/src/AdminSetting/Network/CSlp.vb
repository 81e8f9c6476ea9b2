' Holds six text settings in a form the XmlSerializer can write and read, and the attribute below
' places the type in the Network XML namespace. Copy builds a fresh instance field by field, and
' Equals compares two instances over the same fields. A field added later has to go into both
' methods to keep them in step. Strings are immutable, so the copy shares nothing changeable with
' its source.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CSlp
#Region "Member"
    ''' <summary>
    ''' Enable starts as the text "False" and the other fields start empty. The text is stored as
    ''' given and is never parsed here, unlike the sibling classes that add a Boolean view.
    ''' </summary>
    Private myEnable As String = "False"
    Private myPortNo As String = ""
    Private myMtu As String = ""
    Private myTtl As String = ""
    Private myBroadcast As String = ""
    Private myMulticast As String = ""
#End Region
#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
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

    Public Sub New()

    End Sub

    Public Function Copy() As CSlp
        Dim Obj As New CSlp

        'プロパティコピー
        With Obj
            .Enable = Enable
            .PortNo = PortNo
            .Mtu = Mtu
            .Ttl = Ttl
            .Broadcast = Broadcast
            .Multicast = Multicast
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' Each comparison uses String.Equals, which is ordinal and case-sensitive, so "False" and
    ''' "false" count as different. objInfo and every string property on this instance must be
    ''' non-Nothing, because the With block reads from objInfo and each call is made on this
    ''' instance's value. The first mismatch returns False without checking the rest.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If PortNo.Equals(.PortNo) = False Then Return False
            If Mtu.Equals(.Mtu) = False Then Return False
            If Ttl.Equals(.Ttl) = False Then Return False
            If Broadcast.Equals(.Broadcast) = False Then Return False
            If Multicast.Equals(.Multicast) = False Then Return False

            Return True
        End With
    End Function

End Class
End Namespace
