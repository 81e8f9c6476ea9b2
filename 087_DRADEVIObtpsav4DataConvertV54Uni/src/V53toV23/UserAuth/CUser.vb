' Converts V53 user records, user collections, authenticated-user settings, and type and size
' counters to V23 through a V30 intermediate. The application options object is passed only to the
' V53toV30 step of the collection, item and auth-user-setting conversions. The V30toV23 calls
' never receive it, and the counter methods take no options at all. CreateCollection returns a
' newly built collection, while MoveCollection writes into a V23 list supplied by the caller.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V53toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            'VersionUp copy+paste
            Dim tempListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' oAppOption affects only this V53toV30 call. The resulting V30 collection is the only
            ' input to the V23 CreateCollection.
            tempListV30 = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(tempListV30))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            'VersionUp copy+paste
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The whole V53 list is first converted into a new V30 collection. Only the V30toV23
            ' MoveCollection touches destList, starting at intStartIndex, and its Integer result
            ' is returned unchanged.
            tempList = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(tempList, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, so a V23 object created by the second stage reaches the caller
            ' only through the return value. Nothing lets the first stage supply the V30 target.
            tempV30 = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(tempV30, dest))
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' oAppOption again goes only to the first stage. The ByRef dest is forwarded to the
            ' V30toV23 call without a Nothing check.
            tempV30 = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tempV30, dest))
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' These counter conversions call CUser's own V53toV30 and V30toV23 counter methods,
            ' not the ones in CTrack, even though the parameter types are the same.
            tempV30 = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tempV30, dest))
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            tempV30 = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tempV30, dest))
        End Function

    End Class
End Namespace
