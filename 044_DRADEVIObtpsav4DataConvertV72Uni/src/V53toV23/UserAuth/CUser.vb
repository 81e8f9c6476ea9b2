' Converts user-authentication user data from V53 data objects to V23 ones by chaining the
' V53toV30 converter of DataConvertV72 with the V30toV23 converter of DataConvertV30. This covers
' user entries, their collections, the auth user setting and the type and size counters. The
' application options go only to the first stage, since the V30toV23 calls here take none, and the
' counter conversions use no options at all. Every method is stateless and returns the second
' stage's result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V53toV23.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    End Function

    ''' <summary>
    ''' The whole source list is converted to V30 with the options before the V30toV23 stage moves
    ''' it into destList starting at intStartIndex. This means the options shape each item before it
    ''' is placed, and the returned integer comes from that stage.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                         ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                         ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer

        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), _
                                                          destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so a replacement made by the second stage does not reach the caller's
    ''' variable, and the return value is what to rely on. The first stage gets Nothing as its
    ''' target.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem((DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)), dest)
    End Function
    ''' <summary>
    ''' Nothing is the V30 target of the first stage, while the caller's dest goes only to the
    ''' second stage.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
            DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
            DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function


    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
            DataConvertV72.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
