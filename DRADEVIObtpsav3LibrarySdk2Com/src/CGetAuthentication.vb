Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

''' <summary>
''' Reads a device's authentication for the maintenance wizards into
''' TargetDevice.DeviceDataB02.Authentication: the setting (authentication and track modes), the
''' capacity, and the users and tracks that the modes keep. The device is not locked.
''' </summary>
Public Class CGetAuthentication
    Inherits CEntryAccess

    Public Sub New(ByVal logFolder As String, ByVal typeOfOperation As CDevice.VLANCase)
        MyBase.New(logFolder)
        Me.TypeOfOperation = typeOfOperation
        TargetDevice = New CDevice
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunOnNetwork("GetAuthentication", False, AddressOf ReadAuthentication)
    End Function

    Private Function ReadAuthentication() As Boolean
        Dim auth As Device.CAuthentication = TargetDevice.DeviceDataB02.Authentication
        Dim reply As XmlDocument = Send("AppReqGetDevicePermanentSetting", String.Format( _
            "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey))
        If reply Is Nothing Then Return False
        Dim setting As XmlNode = reply.SelectSingleNode("//*[local-name()='AuthSetting']")
        If setting IsNot Nothing Then FromXml(setting, auth.AuthSetting)
        reply = Send("AppReqGetAuthCapability", String.Format( _
            "<AppReqGetAuthCapability><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAuthCapability>", m_AuthKey))
        If reply Is Nothing Then Return False
        auth.AuthCapability.MaxEntry = TextOf(reply, "//*[local-name()='MaxEntry']")

        Dim mode As CAuthSetting.EAuthModeSimple = auth.AuthSetting.SimpleAuthenticateMode
        If mode = CAuthSetting.EAuthModeSimple.UserAuth OrElse mode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Dim read As Boolean = ReadList("UserAuthSetting", "UserListCondition", "<UserType>User</UserType>", "AuthUserSetting", "AuthNo", _
                Sub(entry)
                    Dim user As New CUserInfo
                    FromXml(entry, user.AuthUserSetting)
                    user.EditFlag = CEnumDefine.EEditFlag.Registered
                    auth.UserCollection.Add(user)
                End Sub)
            If Not read Then Return False
        End If
        If auth.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
            Return ReadList("TrackSetting", "TrackListCondition", "<TrackType>Private</TrackType>", "Track", "TrackID", _
                Sub(entry)
                    Dim track As New CTrackInfo
                    FromXml(entry, track.TrackSetting)
                    track.EditFlag = CEnumDefine.EEditFlag.Registered
                    auth.TrackCollection.Add(track)
                End Sub)
        End If
        Return True
    End Function

End Class
