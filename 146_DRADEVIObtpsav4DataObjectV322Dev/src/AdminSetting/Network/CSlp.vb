' Holds the Slp settings: an enable flag and the PortNo, Mtu, Ttl, Broadcast and Multicast values,
' all kept as unvalidated strings for XML serialization. Unlike its sibling classes it has no
' IsEnable Boolean view, so Enable is read as text. Copy duplicates all six strings, and Equals
' compares them in declaration order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="Slp")> _
    Public Class CSlp

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Only Enable defaults to "False"; the number-like fields start empty, and to Equals an
        ''' empty Mtu or Ttl is not the same as "0".
        ''' </summary>
        Private myEnable As String = "False"

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property
        Private myMtu As String = ""

        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property
        Private myTtl As String = ""

        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property
        Private myBroadcast As String = ""

        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property
        Private myMulticast As String = ""

        ''' <summary>
        ''' Every member is a string, so assigning them is enough for later changes made through one
        ''' object's setters not to reach the other.
        ''' </summary>
        Public Function Copy() As CSlp
            Dim objCopy As New CSlp

            With objCopy
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Compares ordinally and case-sensitively and returns False at the first differing field;
        ''' for example, Ttl "4" against "04" differs. objInfo and this instance's six strings must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean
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
