' Holds SLP settings as six strings for XmlSerializer under the element name Slp: an enable flag,
' a port number, Mtu, Ttl, Broadcast and Multicast. The constructor sets Enable to "False" and the
' rest to empty, and Copy and Equals both walk all six fields in declaration order. No property
' converts or validates its value, so numeric-looking fields such as Mtu and Ttl carry whatever
' text is assigned.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Slp")> _
    Public Class CSlp

        ''' <summary>
        ''' Holds "True" or "False" by the constructor's convention; unlike CMailSend and CNtp, this
        ''' class gives no Boolean view of it.
        ''' </summary>
        Private myEnable As String
        Private myPortNo As String
        Private myMtu As String
        Private myTtl As String
        Private myBroadcast As String
        Private myMulticast As String

#Region "Property"

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property Mtu As String
            Get
                Return myMtu
            End Get
            Set(ByVal value As String)
                myMtu = value
            End Set
        End Property


        Public Property Ttl As String
            Get
                Return myTtl
            End Get
            Set(ByVal value As String)
                myTtl = value
            End Set
        End Property

        Public Property Broadcast As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal value As String)
                myBroadcast = value
            End Set
        End Property

        Public Property Multicast As String
            Get
                Return myMulticast
            End Get
            Set(ByVal value As String)
                myMulticast = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Every field is non-null after construction, which Equals needs because it calls Equals
        ''' on Me's values.
        ''' </summary>
        Sub New()
            myEnable = "False"
            myPortNo = ""
            myMtu = ""
            myTtl = ""
            myBroadcast = ""
            myMulticast = ""
        End Sub

        ''' <summary>
        ''' Plain string assignment gives a fully independent copy.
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
        ''' Returns False at the first differing field, using ordinal, case-sensitive comparison, so
        ''' "" differs from Nothing and "false" differs from "False"; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.Mtu.Equals(.Mtu) = False Then
                    Return False
                End If
                If Me.Ttl.Equals(.Ttl) = False Then
                    Return False
                End If
                If Me.Broadcast.Equals(.Broadcast) = False Then
                    Return False
                End If
                If Me.Multicast.Equals(.Multicast) = False Then
                    Return False
                End If
            End With
            Return True

        End Function


    End Class
End Namespace
