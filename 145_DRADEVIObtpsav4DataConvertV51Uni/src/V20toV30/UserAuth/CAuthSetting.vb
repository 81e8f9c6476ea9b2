' Converts v2 user-authentication settings and Active Directory domain info to v3.0 by chaining
' two existing converters: v2 to v2.3 first, then v2.3 to v3.0. Neither method maps any field
' itself, so every mapping rule lives in those two stages.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV30.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' The v2.3 stage is called with Nothing as its destination, so only the final V23toV30 stage
    ''' sees the caller's dest. The v3.0 object that stage returns is passed straight back.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV3.Device.UserAuth.CAuthSetting) As DataObjectV3.Device.UserAuth.CAuthSetting
        Dim objCAuthSettingV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim objCAuthSettingV30 As DataObjectV3.Device.UserAuth.CAuthSetting = Nothing

        objCAuthSettingV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        objCAuthSettingV30 = V23toV30.UserAuth.CAuthSetting.ConvertItem(objCAuthSettingV23, dest)

        Return objCAuthSettingV30
    End Function
    ''' <summary>
    ''' Despite its name, this converts a single Active Directory domain info object. It follows the
    ''' same two-stage chain, and the intermediate v2.3 object is held only in a local.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objADDInfoV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim objADDInfoV30 As DataObjectV3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

        objADDInfoV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        objADDInfoV30 = V23toV30.UserAuth.CAuthSetting.ConvertList(objADDInfoV23, dest)

        Return objADDInfoV30
    End Function
End Class
End Namespace
