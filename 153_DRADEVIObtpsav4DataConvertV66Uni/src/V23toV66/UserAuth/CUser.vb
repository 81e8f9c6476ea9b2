' Converts user-authentication user data from V23 objects to V66 objects in two steps per call.
' The V23 input becomes a V30 object through the V23-to-V30 CUser converter, and that result goes
' to the matching V30-to-V66 CUser method, whose result is returned. The application option object
' is passed only to the second step, and only for collections, single users and auth-user
' settings; the two counter methods do not take it. The first step always receives Nothing as its
' destination, so callers' destination objects go only to the second step.
Namespace V23toV66.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            ' oAppOption is not given to the V23-to-V30 step, so the V30 collection is built
            ' without it and the option is handed only to the V30-to-V66 step.
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.CreateCollection(listV30, oAppOption)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The source is first converted in full to a separate V30 collection. destList,
            ' intStartIndex and oAppOption all go only to the V30-to-V66 MoveCollection, whose
            ' Integer result is returned as is.
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.MoveCollection(listV30, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo

            ' dest is ByVal, so if the second step replaces it, the caller receives the new object
            ' only as the return value.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertItem(sourceV30, dest, oAppOption)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef and is forwarded to the second step together with oAppOption.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, dest, oAppOption)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' The counter conversions use CUser's own converters at both steps rather than
            ' CTrack's, even though the counter types are the same ones the track converters
            ' handle.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertTypeCounter(sourceV30, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertSizeCounter(sourceV30, dest)

        End Function

    End Class

End Namespace
