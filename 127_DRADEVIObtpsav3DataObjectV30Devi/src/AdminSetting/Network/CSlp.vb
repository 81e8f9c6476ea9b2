' Holds the SLP settings as six strings: an enable flag, a port, an MTU, a TTL, and broadcast and
' multicast values. No Boolean helper exists, so callers interpret each value themselves. Copy
' duplicates every field, and Equals compares them in declaration order, returning False at the
' first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CSlp
        ''' <summary>
        ''' Only Enable has a default ("False"); the other five start as "". Equals calls
        ''' String.Equals on this instance's fields, so none of them may be set to Nothing.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        Private myPortNo As String = ""
        Private myMtu As String = ""
        Private myTtl As String = ""
        Private myBroadcast As String = ""
        Private myMulticast As String = ""

#Region "Property"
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

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CSlp</returns>
        Public Function Copy() As CSlp

            ' Because every field is an immutable string, plain assignment gives a copy that
            ' shares nothing mutable with this instance.
            Dim objInfo As CSlp = New CSlp
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so for example "False" and "false"
                ' make two instances unequal. Passing Nothing as objInfo throws.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                ElseIf Not Me.Mtu.Equals(.Mtu) Then
                    Return False
                ElseIf Not Me.Ttl.Equals(.Ttl) Then
                    Return False
                ElseIf Not Me.Broadcast.Equals(.Broadcast) Then
                    Return False
                ElseIf Not Me.Multicast.Equals(.Multicast) Then
                    Return False
                End If
            End With

            ' True is reached only after all six fields have matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
