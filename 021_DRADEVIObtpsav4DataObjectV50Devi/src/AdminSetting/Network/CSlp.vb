' Holds the SLP settings as six strings under an Slp element. There are no Boolean views or
' constants here: the switch, port, MTU, TTL, broadcast and multicast values are all kept and
' serialized as text. Copy and Equals cover all six properties in the same order, so a new field
' must be added to both.
Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "CSlp"

    ''' <summary>
    ''' This class provides storage function and display function of service location protocol.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Slp")> Public Class CSlp

#Region "Variable Declare"

        ''' <summary>
        ''' Starts as "False". The class does no checking, so any text can be stored here.
        ''' </summary>
        Private myEnable As String = "False"                'Whether the SLP service can be used or not ("True" / "False").
        ''' <summary>
        ''' Numeric settings are stored as text and default to empty. No range is checked, and
        ''' Equals sees "64" and "064" as different.
        ''' </summary>
        Private myPortNo As String = ""                     'Defines the port number.
        Private myMtu As String = ""                        'Defines MTU for SLP protocol
        Private myTtl As String = ""                        'Defines ttl
        ''' <summary>
        ''' Broadcast and Multicast default to empty text, and nothing in this class limits what
        ''' they may hold.
        ''' </summary>
        Private myBroadcast As String = ""
        Private myMulticast As String = ""
#End Region

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property Enable() As String                       'Whether the SLP service can be used or not ("True" / "False").
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortNo() As String                          'Defines the port number.
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property Mtu() As String                             'Defines MTU for SLP protocol
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property

        Public Property Ttl() As String                             'Defines ttl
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

#Region "New"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; the field initializers supply
        ''' the defaults.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies all six strings into a new instance. Strings are immutable, so the copy can be
        ''' changed without touching the source.
        ''' </summary>
        Public Function Copy() As CSlp

            Dim objInfo As New CSlp()

            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares each property with ordinal, case-sensitive String.Equals and returns False at
        ''' the first difference, so "False" and "false" differ. objInfo must not be Nothing, and a
        ''' property set to Nothing on this instance raises NullReferenceException when its check is
        ''' reached.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then

                    Return (False)

                End If

                If PortNo.Equals(.PortNo) = False Then

                    Return (False)

                End If

                If Mtu.Equals(.Mtu) = False Then

                    Return (False)

                End If

                If Ttl.Equals(.Ttl) = False Then

                    Return (False)

                End If

                If Broadcast.Equals(.Broadcast) = False Then

                    Return (False)

                End If

                If Multicast.Equals(.Multicast) = False Then

                    Return (False)

                End If

            End With

            Return (True)

        End Function

#End Region

    End Class

#End Region

End Namespace
