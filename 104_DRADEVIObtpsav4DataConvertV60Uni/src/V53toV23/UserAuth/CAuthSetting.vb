' Converts user-authentication settings from V53 to V23 by running this assembly's V53toV30
' converter and then the V3 library's V30toV23 converter. The V23 destination is passed straight
' through and is not created here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CAuthSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' IsNeedTrack reaches only this first stage, and a Nothing V30 destination makes that
        ' stage supply the intermediate object.
        oListV30 = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, destV30, IsNeedTrack)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(oListV30, dest)
    End Function
    ''' <summary>
    ''' Converts a single Active Directory domain-info object, not a collection, through the same
    ''' two stages.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(oListV30)
    End Function
End Class
End Namespace
