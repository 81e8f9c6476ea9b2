' Converts v30 user-authentication records to V30B. The collection overload enumerates the source
' in order and passes each user to the per-user overload. That overload copies authentication
' settings, print and function limits, track assignment, reference-licence settings and device
' authentication data field by field onto a new CUserInfo. Nested setting objects are filled in
' place on the new user, except the reference group list, which is rebuilt with new entries.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace DataConvert
Public Class CUserConvert

    Public Shared Function v30ToV30B(ByVal v30UserList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
        Dim result As New CUserInfoCollection

        ' v30UserList must not be Nothing. An empty collection gives an empty result.
        For Each user As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In v30UserList
            result.Add(v30ToV30B(user))
        Next user

        Return result
    End Function

    Public Shared Function v30ToV30B(ByVal v30User As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As CUserInfo
        Dim result As New CUserInfo

        ' Every nested member written here, such as AuthUserSetting and its limit groups, must
        ' already exist on a freshly constructed CUserInfo, since this method creates none of
        ' them.
        result.AuthUserSetting.Address = v30User.AuthUserSetting.Address
        result.AuthUserSetting.AuthNo = v30User.AuthUserSetting.AuthNo
        result.AuthUserSetting.Password = v30User.AuthUserSetting.Password
        result.AuthUserSetting.ServerName = v30User.AuthUserSetting.ServerName
        result.AuthUserSetting.UserName = v30User.AuthUserSetting.UserName
        result.AuthUserSetting.UserType = v30User.AuthUserSetting.UserType

        ' v2.6.0 §ŚĹžŹě”N&SSO-Guard(ĆIĀ‡ĹIŹŠ)ł®Ňę’¶ŻWv3ĆŚĎn
        result.AuthUserSetting.BiometricAuthData = v30User.AuthUserSetting.BiometricAuthData
        result.AuthUserSetting.CardAuthData = v30User.AuthUserSetting.CardAuthData

        'box number limit
        result.AuthUserSetting.BoxNumberLimit.LimitOn = v30User.AuthUserSetting.BoxNumberLimit.LimitOn
        result.AuthUserSetting.BoxNumberLimit.Limit = v30User.AuthUserSetting.BoxNumberLimit.Limit

        'black print limit
        result.AuthUserSetting.BwPrint.Print = v30User.AuthUserSetting.BwPrint.Print
        result.AuthUserSetting.BwPrint.LimitOn = v30User.AuthUserSetting.BwPrint.LimitOn
        result.AuthUserSetting.BwPrint.Limit = v30User.AuthUserSetting.BwPrint.Limit

        'color print limit
        result.AuthUserSetting.ColorPrint.Print = v30User.AuthUserSetting.ColorPrint.Print
        result.AuthUserSetting.ColorPrint.LimitOn = v30User.AuthUserSetting.ColorPrint.LimitOn
        result.AuthUserSetting.ColorPrint.Limit = v30User.AuthUserSetting.ColorPrint.Limit

        'total print
        result.AuthUserSetting.TotalPrint.Limit = v30User.AuthUserSetting.TotalPrint.Limit
        result.AuthUserSetting.TotalPrint.LimitOn = v30User.AuthUserSetting.TotalPrint.LimitOn

        ' The six function switches are copied one by one. A switch added to either version's
        ' FunctionLimit is not carried over unless it is listed here.
        result.AuthUserSetting.FunctionLimit.EnableBox = v30User.AuthUserSetting.FunctionLimit.EnableBox
        result.AuthUserSetting.FunctionLimit.EnableCopy = v30User.AuthUserSetting.FunctionLimit.EnableCopy
        result.AuthUserSetting.FunctionLimit.EnableFaxSend = v30User.AuthUserSetting.FunctionLimit.EnableFaxSend
        result.AuthUserSetting.FunctionLimit.EnablePrint = v30User.AuthUserSetting.FunctionLimit.EnablePrint
        result.AuthUserSetting.FunctionLimit.EnablePrintSend = v30User.AuthUserSetting.FunctionLimit.EnablePrintSend
        result.AuthUserSetting.FunctionLimit.EnableScan = v30User.AuthUserSetting.FunctionLimit.EnableScan

        'v2.3.0 Color PageĹßČw¶ß(ĘzMFP3¦§$Č´Üē)
        result.AuthUserSetting.ColorSend.Send = v30User.AuthUserSetting.ColorSend.Send

        ' TrackID and TrackName are copied as plain values, and nothing checks that a matching
        ' track exists.
        result.AuthUserSetting.TargetTrackType = v30User.AuthUserSetting.TargetTrackType
        result.AuthUserSetting.TrackID = v30User.AuthUserSetting.TrackID
        result.AuthUserSetting.TrackName = v30User.AuthUserSetting.TrackName

        'v2.5.0 | fŚŹxįNĆ√õßŚWv2ĆŚĎn
        result.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel = v30User.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel
        result.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = v30User.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        result.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup = v30User.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup
        ' A new collection replaces whatever the new user held. Each group is copied into a new
        ' CUserReferLicenceGroup with only Enable and ReferGroupNo, so no group objects are shared
        ' with the source, and the source list must not be Nothing.
        result.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList = New CUserReferGroupCollection
        For Each referGroup As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup In v30User.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList
            Dim pReferGroup As New CUserReferLicenceGroup
            pReferGroup.Enable = referGroup.Enable
            pReferGroup.ReferGroupNo = referGroup.ReferGroupNo
            result.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(pReferGroup)
        Next referGroup

        result.UserAuthData.DeviceAuthMethod = v30User.UserAuthData.DeviceAuthMethod
        result.UserAuthData.AuthNo = v30User.UserAuthData.AuthNo
        result.UserAuthData.AuthDataSize = v30User.UserAuthData.AuthDataSize
        ' AuthDataSize is copied alongside AuthData rather than recomputed, so the two agree only
        ' as far as they did in the source.
        result.UserAuthData.AuthData = v30User.UserAuthData.AuthData
        ' FeliCaĎnŹŚ“ĚāĹ-ø | card type addition for FeliCa Engine MFP
        result.UserAuthData.CardType = "Felica"

        Return result
    End Function
End Class
End Namespace
