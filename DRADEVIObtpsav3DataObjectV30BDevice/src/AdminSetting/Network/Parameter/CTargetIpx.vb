' Holds one notification target addressed by host network and host node strings, plus a community
' name and a CTargetIpxNotifySetting of per-event values. Its members match CTargetIp, but the two
' are separate types, so one cannot be stored in the other's list or passed to the other's Equals.
' Copy and Equals visit the same four members in the same order.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CTargetIpx

        Private myHostNetwork As String = ""
        Private myHostNode As String = ""
        Private myCommunityName As String = ""
        ''' <summary>
        ''' Created up front so Copy and Equals never see Nothing on a new instance. Setting it to
        ''' Nothing through the property makes both throw.
        ''' </summary>
        Private myNotifySetting As CTargetIpxNotifySetting = New CTargetIpxNotifySetting

        Public Property HostNetwork() As String
            Get
                Return myHostNetwork
            End Get
            Set(ByVal Value As String)
                myHostNetwork = Value
            End Set
        End Property

        Public Property HostNode() As String
            Get
                Return myHostNode
            End Get
            Set(ByVal Value As String)
                myHostNode = Value
            End Set
        End Property

        Public Property CommunityName() As String
            Get
                Return myCommunityName
            End Get
            Set(ByVal Value As String)
                myCommunityName = Value
            End Set
        End Property

        Public Property NotifySetting() As CTargetIpxNotifySetting
            Get
                Return myNotifySetting
            End Get
            Set(ByVal Value As CTargetIpxNotifySetting)
                myNotifySetting = Value
            End Set
        End Property

        Public Function Copy() As CTargetIpx
            Dim stObj As New CTargetIpx
            With stObj
                .HostNetwork = Me.HostNetwork
                .HostNode = Me.HostNode
                .CommunityName = Me.CommunityName
                ' Only the nested settings object needs its own Copy. The strings are immutable
                ' and can be shared.
                .NotifySetting = Me.NotifySetting.Copy()
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison that stops at the first differing member. objInfo
        ''' must not be Nothing. Object.Equals is not overridden, so reference-based lookups in
        ''' collections ignore this method.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpx) As Boolean
            With objInfo
                If Me.HostNetwork.Equals(.HostNetwork) = False Then
                    Return False
                End If
                If Me.HostNode.Equals(.HostNode) = False Then
                    Return False
                End If
                If Me.CommunityName.Equals(.CommunityName) = False Then
                    Return False
                End If
                If Me.NotifySetting.Equals(.NotifySetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
