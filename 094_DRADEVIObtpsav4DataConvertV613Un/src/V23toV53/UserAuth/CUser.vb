' Converts V23 user-authentication user data into the V53 model by chaining two existing
' converters. This covers user info collections, authentication user settings, and type and size
' counters. The V23-to-V30 converter from the v3 library runs first, then the V30-to-V53 converter
' from v4. The application option object goes only to the second stage, so any option-dependent
' mapping happens while the V53 objects are built and the first stage never sees it. The counter
' conversions take no option, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V23toV53.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' oAppOption is not needed to reach V30; it is forwarded untouched to the V30-to-V53
            ' collection build.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer
            ' The complete V23 list is converted to V30 first, then moved into destList from
            ' intStartIndex with the option applied. The Integer result is whatever the second
            ' stage returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function


        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo
            ' The first stage receives Nothing as its V30 destination, so the caller's dest and
            ' oAppOption are both used only in the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Same chain for the authentication setting; dest is passed by reference straight
            ' through to the V30-to-V53 converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' These counters go through the CUser converters rather than the CTrack ones, even
            ' though the parameter types match those of CTrack.ConvertTypeCounter.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' As with ConvertTypeCounter, no option is involved in either stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
   
        End Function
    End Class

End Namespace
