' Holds one IPv6 setting as five strings: an auto flag, global address, prefix length, link-local
' address and gateway. All start empty except the auto flag, which starts as "On". Copy builds a
' new instance field by field, and Equals compares every field. IsAuto shows the auto flag as a
' Boolean and is left out of XML, so only the AutoInfo string is serialized.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CIpv6Address

        ''' <summary>
        ''' IsAuto treats only the exact text "Off" as not automatic, so any other value counts as
        ''' automatic, including "", "off" and "ON".
        ''' </summary>
        Private myAuto As String = "On"
        Private myGlobalAddress As String = ""
        Private myPrefixLength As String = ""
        Private myLinkLocalAddress As String = ""
        Private myGatewayAddress As String = ""

        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        Public Property GlobalAddress() As String
            Get
                Return myGlobalAddress
            End Get
            Set(ByVal Value As String)
                myGlobalAddress = Value
            End Set
        End Property

        Public Property PrefixLength() As String
            Get
                Return myPrefixLength
            End Get
            Set(ByVal Value As String)
                myPrefixLength = Value
            End Set
        End Property

        Public Property LinkLocalAddress() As String
            Get
                Return myLinkLocalAddress
            End Get
            Set(ByVal Value As String)
                myLinkLocalAddress = Value
            End Set
        End Property
        Public Property GatewayAddress() As String
            Get
                Return myGatewayAddress
            End Get
            Set(ByVal Value As String)
                myGatewayAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so copying each property gives a copy that does not change when
        ''' the original does.
        ''' </summary>
        Public Function Copy() As CIpv6Address
            Dim stObj As New CIpv6Address
            With stObj
                .AutoInfo = Me.AutoInfo
                .GlobalAddress = Me.GlobalAddress
                .PrefixLength = Me.PrefixLength
                .LinkLocalAddress = Me.LinkLocalAddress
                .GatewayAddress = Me.GatewayAddress
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' This overloads Object.Equals and does not override it, and each comparison is ordinal
        ''' and case-sensitive. Passing Nothing, or having Nothing in one of this instance's fields,
        ''' throws a NullReferenceException instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpv6Address) As Boolean
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.GlobalAddress.Equals(.GlobalAddress) = False Then
                    Return False
                End If
                If Me.PrefixLength.Equals(.PrefixLength) = False Then
                    Return False
                End If
                If Me.LinkLocalAddress.Equals(.LinkLocalAddress) = False Then
                    Return False
                End If
                If Me.GatewayAddress.Equals(.GatewayAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' The setter only ever writes "On" or "Off", so AutoInfo values set directly can fall
        ''' outside what this property produces.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuto() As Boolean
            Get
                If Me.myAuto = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myAuto = "On"
                Else
                    Me.myAuto = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
