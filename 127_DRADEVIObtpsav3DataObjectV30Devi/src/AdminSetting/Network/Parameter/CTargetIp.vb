' Describes one target host entry: network and node strings, a community name, and a nested
' CTargetIpxNotifySetting, in an XML-serializable form; CTargetIpList holds an ordered set of
' these. Copy duplicates the strings and copies the notification settings through their own Copy.
' Equals checks the three strings and then delegates to CTargetIpxNotifySetting.Equals. Every
' field starts as an empty string or a new settings object, so two fresh instances compare equal.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CTargetIp
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myHostNetwork As String = String.Empty             ' As System.String
        ''' <summary>
        ''' Empty-string initial values let Equals run on a fresh instance; a setter that stores
        ''' Nothing removes that.
        ''' </summary>
        Private myHostNode As String = String.Empty                ' As System.String
        Private myCommunityName As String = String.Empty           ' As System.String
        ''' <summary>
        ''' Same settings type that CTargetIpx uses. It is created per instance so Copy and Equals
        ''' can call it directly.
        ''' </summary>
        Private myNotifySetting As New CTargetIpxNotifySetting

        Public Property HostNetwork() As String
            Get
                Return Me.myHostNetwork
            End Get
            Set(ByVal Value As String)
                Me.myHostNetwork = Value
            End Set
        End Property

        Public Property HostNode() As String
            Get
                Return Me.myHostNode
            End Get
            Set(ByVal Value As String)
                Me.myHostNode = Value
            End Set
        End Property

        Public Property CommunityName() As String
            Get
                Return Me.myCommunityName
            End Get
            Set(ByVal Value As String)
                Me.myCommunityName = Value
            End Set
        End Property

        Public Property NotifySetting() As CTargetIpxNotifySetting
            Get
                Return Me.myNotifySetting
            End Get
            Set(ByVal Value As CTargetIpxNotifySetting)
                Me.myNotifySetting = Value
            End Set
        End Property


        ''' <summary>
        ''' A deep copy: NotifySetting is rebuilt by CTargetIpxNotifySetting.Copy, which creates a
        ''' new object, so changing the copy's notification values leaves this instance untouched.
        ''' </summary>
        Public Function Copy() As CTargetIp
            Dim objInfo As CTargetIp = New CTargetIp
            With objInfo
                .HostNetwork = Me.HostNetwork
                .HostNode = Me.HostNode
                .CommunityName = Me.CommunityName
                .NotifySetting = Me.NotifySetting.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Precondition: objInfo and every member on both sides must be non-Nothing. The string
        ''' comparisons are ordinal and case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIp) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.HostNetwork.Equals(.HostNetwork) = False) Then Return False
                If (Me.HostNode.Equals(.HostNode) = False) Then Return False
                If (Me.CommunityName.Equals(.CommunityName) = False) Then Return False
                ' Nested settings compare all eleven of their own fields.
                If (Me.NotifySetting.Equals(.NotifySetting) = False) Then Return False
            End With

            ' Reached only when all four members matched.
            Return True
        End Function

    End Class
End Namespace
