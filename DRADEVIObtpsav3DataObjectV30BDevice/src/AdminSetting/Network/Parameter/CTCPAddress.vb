' Holds one TCP/IP address setting as plain strings that round-trip through XmlSerializer: how the
' address is obtained, a nested auto-configuration object, and the address, subnet mask and
' gateway text. Copy builds a new instance field by field, and Equals compares the same fields in
' the same order. A field added to the class must therefore be added to both, or copies will drop
' it and comparisons will miss it.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CTCPAddress

        ''' <summary>
        ''' Starts as "Auto". The setter stores any string without checking it, so values other than
        ''' the two constants below pass through Copy and Equals unchanged.
        ''' </summary>
        Private myIpDefinitionMethod As String = IpDefinitionMethod_Auto
        ''' <summary>
        ''' Created up front so Copy and Equals can call into it without a Nothing check. Assigning
        ''' Nothing through the property makes both of them throw.
        ''' </summary>
        Private myAutoConfigList As CAutoConfigList = New CAutoConfigList
        Private myIpAddress As String = ""
        Private mySubnetmask As String = ""
        Private myGateway As String = ""

        Public Const IpDefinitionMethod_Direct As String = "Direct"
        Public Const IpDefinitionMethod_Auto As String = "Auto"

        Public Property IpDefinitionMethod() As String
            Get
                Return myIpDefinitionMethod
            End Get
            Set(ByVal Value As String)
                myIpDefinitionMethod = Value
            End Set
        End Property

        Public Property AutoConfigList() As CAutoConfigList
            Get
                Return myAutoConfigList
            End Get
            Set(ByVal Value As CAutoConfigList)
                myAutoConfigList = Value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal Value As String)
                myIpAddress = Value
            End Set
        End Property

        Public Property Subnetmask() As String
            Get
                Return mySubnetmask
            End Get
            Set(ByVal Value As String)
                mySubnetmask = Value
            End Set
        End Property

        Public Property Gateway() As String
            Get
                Return myGateway
            End Get
            Set(ByVal Value As String)
                myGateway = Value
            End Set
        End Property

        Public Function Copy() As CTCPAddress
            Dim stObj As New CTCPAddress
            With stObj
                .IpDefinitionMethod = Me.IpDefinitionMethod
                ' The nested object goes through its own Copy instead of being assigned. The
                ' strings can be assigned directly because .NET strings are immutable.
                .AutoConfigList = Me.AutoConfigList.Copy()
                .IpAddress = Me.IpAddress
                .Subnetmask = Me.Subnetmask
                .Gateway = Me.Gateway
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Compares every field ordinally and case-sensitively, so "auto" and "Auto" differ, and
        ''' returns False at the first mismatch. objInfo must not be Nothing. This overload does not
        ''' override Object.Equals, so non-generic collections still compare these objects by
        ''' reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTCPAddress) As Boolean
            With objInfo
                If Me.IpDefinitionMethod.Equals(.IpDefinitionMethod) = False Then
                    Return False
                End If
                If Me.AutoConfigList.Equals(.AutoConfigList) = False Then
                    Return False
                End If
                If Me.IpAddress.Equals(.IpAddress) = False Then
                    Return False
                End If
                If Me.Subnetmask.Equals(.Subnetmask) = False Then
                    Return False
                End If
                If Me.Gateway.Equals(.Gateway) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
