' Converts v2 user records, user collections, auth-user settings, and type and size counters to
' v3.0 through an intermediate v2.3 form. Each method first calls a V20toV23 CUser converter,
' passing Nothing as the destination where one is taken. It then gives the v2.3 result to a
' V23toV30 CUser method, together with any destination the caller supplied. No state is kept
' between calls.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV30.UserAuth
Public Class CUser
    ''' <summary>
    ''' Produces a new v3.0 user collection from a v2 one. The v2.3 collection exists only as a
    ''' local between the two CreateCollection calls.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection) As DataObjectV3.Device.UserAuth.CUserInfoCollection
        Dim objV23UserInfoList As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        Dim objV30UserInfoList As DataObjectV3.Device.UserAuth.CUserInfoCollection = Nothing

        objV23UserInfoList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        objV30UserInfoList = V23toV30.UserAuth.CUser.CreateCollection(objV23UserInfoList)

        Return objV30UserInfoList
    End Function

    ''' <summary>
    ''' Reuses the v2-to-v2.3 CreateCollection stage, so the whole v2 list is converted before
    ''' anything reaches destList. destList and intStartIndex pass unchanged to V23toV30
    ''' MoveCollection, and its integer result is returned directly.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV3.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV23UserInfoList As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

        objV23UserInfoList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        Return V23toV30.UserAuth.CUser.MoveCollection(objV23UserInfoList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest has no ByRef and is therefore passed ByVal. A replacement object made by the V23toV30
    ''' stage reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CUserInfo, dest As DataObjectV3.Device.UserAuth.CUserInfo) As DataObjectV3.Device.UserAuth.CUserInfo
        Dim objUserInfoV23 As DataObjectV23.Device.UserAuth.CUserInfo = Nothing
        Dim objUserInfoV30 As DataObjectV3.Device.UserAuth.CUserInfo = Nothing

        objUserInfoV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
        objUserInfoV30 = V23toV30.UserAuth.CUser.ConvertItem(objUserInfoV23, dest)

        Return objUserInfoV30
    End Function

    ''' <summary>
    ''' Auth-user settings follow the same two-stage chain, and only the V23toV30 stage receives
    ''' dest.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV3.Device.UserAuth.Parameter.CAuthUserSetting
        Dim objCAuthUserSettingV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim objCAuthUserSettingV30 As DataObjectV3.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        objCAuthUserSettingV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        objCAuthUserSettingV30 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objCAuthUserSettingV23, dest)

        Return objCAuthUserSettingV30
    End Function


    ''' <summary>
    ''' Routes through the CUser stages rather than the CTrack ones, even though
    ''' CTrack.ConvertTypeCounter takes the same v2 and v3.0 types.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter
        Dim objCTypeCounterV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objCTypeCounterV30 As DataObjectV3.Device.UserAuth.Parameter.CTypeCounter = Nothing

        objCTypeCounterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        objCTypeCounterV30 = V23toV30.UserAuth.CUser.ConvertTypeCounter(objCTypeCounterV23, dest)

        Return objCTypeCounterV30
    End Function

    ''' <summary>
    ''' The v2.3 size counter from the first stage goes to the second stage without a Nothing check.
    ''' The second stage's result is what the caller receives.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter
        Dim objCSizeCounterV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objCSizeCounterV30 As DataObjectV3.Device.UserAuth.Parameter.CSizeCounter = Nothing

        objCSizeCounterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        objCSizeCounterV30 = V23toV30.UserAuth.CUser.ConvertSizeCounter(objCSizeCounterV23, dest)

        Return objCSizeCounterV30
    End Function
End Class
End Namespace
