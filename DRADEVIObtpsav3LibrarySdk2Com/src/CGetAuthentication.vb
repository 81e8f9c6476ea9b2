Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth

''' <summary>
''' Reads a device's authentication for the maintenance wizards into
''' TargetDevice.DeviceDataB02.Authentication: the setting (authentication and track modes), the
''' capacity, and the users (with their card or biometric data and the device's authentication
''' device) and tracks that the modes keep. The device is not locked.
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
            If Not ReadUserAuthData(auth.UserCollection) Then Return False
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

    ''' <summary>
    ''' The users' card IDs or finger templates on a device that authenticates with a card or
    ''' biometric reader (its AuthDevice), kept per kind as bulk maintenance (004) reads them: a
    ''' FeliCa or MIFARE card's ID, the first or second (Au102) biometric reader's template; a user
    ''' with such data is marked as having it (CardAuthData, BiometricAuthData: Exist).
    ''' </summary>
    Private Function ReadUserAuthData(ByVal users As CUserInfoCollection) As Boolean
        Dim reader As Device.AdminSetting.Permanent.CAuthDeviceSetting = TargetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
        If Not ReadAuthDevice(reader) Then Return False
        If Not reader.IsCard() AndAlso reader.AuthDataType <> Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then Return True
        Return ReadList("UserAuthData", "UserAuthDataListCondition", "<DeviceAuthMethod>" & Escape(reader.DeviceAuthMethod) & "</DeviceAuthMethod>", "UserAuthData", "AuthNo", _
            Sub(entry)
                Dim user As CUserInfo = users.ItemByAuthNo(CInt(Val(TextOf(entry, "*[local-name()='AuthNo']"))))
                If user Is Nothing Then Return
                Dim data As Parameter.CUserAuthData = user.UserAuthData
                FromXml(entry, data)
                If data.IsBiometric() Then
                    user.AuthUserSetting.BiometricAuthData = "Exist"
                    If reader.BiometricAuthSetting.BiometricAuthDeviceType = "Au102" Then data.AuthDataBio2 = data.AuthData Else data.AuthDataBio = data.AuthData
                ElseIf data.IsCard() Then
                    user.AuthUserSetting.CardAuthData = "Exist"
                    If data.IsFelica() Then data.AuthDataFelica = data.AuthData
                    If data.IsMifare() Then data.AuthDataMifare = data.AuthData
                End If
            End Sub)
    End Function

End Class
