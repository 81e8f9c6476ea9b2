' Holds the same shape of data as CTargetIp, member for member: network and node strings, a
' community name, and a nested CTargetIpxNotifySetting. As its own type it is serialized by
' XmlSerializer under its own type name. Copy deep-copies the nested settings, and Equals checks
' the three strings before delegating to the settings' Equals. Fresh instances start with empty
' strings and a new settings object, so two fresh ones compare equal.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' CTargetIpと同じ
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpx
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myHostNetwork As String = String.Empty             ' As System.String
        Private myHostNode As String = String.Empty                ' As System.String
        Private myCommunityName As String = String.Empty           ' As System.String
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into it without a check; it must
        ''' stay non-Nothing for them.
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
        ''' Strings are shared, which is fine since they are immutable. The settings object is
        ''' rebuilt through its Copy, so the two instances never share it.
        ''' </summary>
        Public Function Copy() As CTargetIpx
            Dim objInfo As CTargetIpx = New CTargetIpx
            With objInfo
                .HostNetwork = Me.HostNetwork
                .HostNode = Me.HostNode
                .CommunityName = Me.CommunityName
                ' Without this Copy call, edits to one instance's notification values would show
                ' in the other.
                .NotifySetting = Me.NotifySetting.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Precondition: objInfo and every member on both sides must be non-Nothing. The
        ''' comparisons are ordinal and case-sensitive, and the first mismatch in the listed order
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpx) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.HostNetwork.Equals(.HostNetwork) = False) Then Return False
                If (Me.HostNode.Equals(.HostNode) = False) Then Return False
                If (Me.CommunityName.Equals(.CommunityName) = False) Then Return False
                ' The nested comparison covers all eleven notification fields.
                If (Me.NotifySetting.Equals(.NotifySetting) = False) Then Return False
            End With

            Return True
        End Function


    End Class
End Namespace
