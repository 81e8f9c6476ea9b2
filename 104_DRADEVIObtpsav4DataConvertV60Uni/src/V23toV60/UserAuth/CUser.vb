' Upgrades V2.3 user-authentication user records and their parameter objects to V6.0 by passing
' each input through the V23toV30 converter and then the V30toV60 converter. The application
' option object reaches only the second stage, so the V2.3-to-V3.0 step always runs without it and
' any behaviour that depends on the option happens in the V6.0 conversion. The counter methods
' take no option at all. Results are returned exactly as the V30toV60 stage produces them.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V23toV60.UserAuth
Public Class CUser

#Region "Convert 23 to 60"
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
        ' sourceList is fully converted to a V3.0 collection before oAppOption is applied by the
        ' V6.0 stage.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' destList, intStartIndex and oAppOption go only to the final stage. The returned Integer
        ' is that stage's MoveCollection result as is.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV60.Device.UserAuth.CUserInfo
        ' dest is ByVal here, so a replacement made by the V6.0 stage does not reach the caller's
        ' variable; rely on the return value.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
        ' Only the V6.0 stage receives the caller's ByRef dest; the intermediate V3.0 setting is
        ' built with Nothing as its destination.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        ' Type and size counters are converted without oAppOption, unlike the user item and the
        ' auth user setting.
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
#End Region

End Class
End Namespace
