' Describes one target host as network and node strings, a community name and a
' CTargetIpxNotifySetting of notification values. Field initializers give every member a value
' before any constructor code runs, so a new instance can go straight into Copy or Equals. Copy
' duplicates the notification object through its own Copy. Equals makes three ordinal string
' checks and then hands the notification comparison to CTargetIpxNotifySetting.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CTargetIp

        Private myHostNetwork As String = ""

        Public Property HostNetwork() As String
            Get
                Return myHostNetwork
            End Get
            Set(ByVal Value As String)
                myHostNetwork = Value
            End Set
        End Property

        Private myHostNode As String = ""

        Public Property HostNode() As String
            Get
                Return myHostNode
            End Get
            Set(ByVal Value As String)
                myHostNode = Value
            End Set
        End Property


        Private myCommunityName As String = ""

        Public Property CommunityName() As String
            Get
                Return myCommunityName
            End Get
            Set(ByVal Value As String)
                myCommunityName = Value
            End Set
        End Property

        Private myNotifySetting As New CTargetIpxNotifySetting()

        Public Property NotifySetting() As CTargetIpxNotifySetting
            Get
                Return myNotifySetting
            End Get
            Set(ByVal Value As CTargetIpxNotifySetting)
                myNotifySetting = Value
            End Set
        End Property

        Public Function Copy() As CTargetIp
            Dim objInfo As New CTargetIp()
            With objInfo
                .HostNetwork = HostNetwork
                .HostNode = HostNode
                .CommunityName = CommunityName
                ' NotifySetting.Copy returns a new CTargetIpxNotifySetting, so the copy does not
                ' share this instance's notification object.
                .NotifySetting = NotifySetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing: the With block reads .HostNetwork first, which would throw
        ''' NullReferenceException. The checks stop at the first mismatch, in the order written.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetIp) As Boolean
            With objInfo
                If Not HostNetwork.Equals(.HostNetwork) Then Return False
                If Not HostNode.Equals(.HostNode) Then Return False
                If Not CommunityName.Equals(.CommunityName) Then Return False
                If Not NotifySetting.Equals(.NotifySetting) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
