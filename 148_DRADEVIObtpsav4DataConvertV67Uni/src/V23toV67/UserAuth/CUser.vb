' Converts V23 user-authentication user data (user collections, single user entries, the
' authenticated-user setting, and the type and size counter parameters) into V67 form in two
' stages. The first stage goes from V23 to V30 with the V23toV30 user converter, and the second
' from V30 to V67 with the V30toV67 one, whose result is returned. The collection, item and
' user-setting methods accept an application option object and pass it only to the second stage;
' the counter methods take none. No state is kept between calls.
Namespace V23toV67.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection

            ' The V23-to-V30 stage is called without oAppOption, so any handling that depends on
            ' the option can happen only in the V30-to-V67 call below.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.CreateCollection(tempDest, oAppOption)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The source list is converted in full into a new V30 collection, and the second stage
            ' then writes into destList from intStartIndex. destList is ByRef, so a collection
            ' that stage assigns reaches the caller, and its Integer result is returned as is.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.MoveCollection(tempDest, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo

            ' A Nothing cast to the V30 user type is the first stage's destination. The V30 user
            ' that stage returns feeds the V67 conversion together with oAppOption.
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo))

            ' dest is ByVal, so a replacement destination made by the second stage is visible only
            ' through the returned V67 user.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.ConvertItem(tempDest, dest, oAppOption)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' tempWork is Nothing and is only the first stage's destination argument. tempDest,
            ' the returned V30 setting, carries the data forward.
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tempSource, tempWork)

            ' oAppOption, of the V2 plugin option type, is passed through unchanged to the
            ' V30toV67 converter. dest is forwarded ByRef, so an object assigned there reaches the
            ' caller.
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.ConvertAuthUserSetting(tempDest, dest, oAppOption)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Counter conversions take the same two stages but, unlike the user setting, pass no
            ' application option.
            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tempSource, tempWork)

            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.ConvertTypeCounter(tempDest, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

            Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim tempWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tempSource, tempWork)

            ' Size counters follow the same pattern: the V30 result of the first stage is the
            ' source of the second, and dest passes through ByRef.
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CUser.ConvertSizeCounter(tempDest, dest)

        End Function

    End Class

End Namespace
