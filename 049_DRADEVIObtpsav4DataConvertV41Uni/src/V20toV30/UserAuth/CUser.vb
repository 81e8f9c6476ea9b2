' Converts version-2 user-authentication data objects to their version-3.0 counterparts by
' chaining two existing converters. Every method first runs the V20-to-V23 converter from
' DataConvertV23, then hands that intermediate V23 object to the matching V23-to-V30 method under
' DataConvertV41 and returns what that second step returns. The methods keep no state and do not
' call one another, so each can be used alone in any order. The first step is always given Nothing
' as its destination, so only the second step sees the caller's dest or destList.
Namespace V20toV30.UserAuth
    Public Class CUser

#Region " public function "

        '*************************
        '
        ' 機能　：　Collectionの生成を行う
        '
        ' 引数　：  ArrayList 変換元のコレクション
        '
        ' 戻り値：　ArrayList 変換先のコレクション
        ' 
        '*************************
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The V23 collection exists only between the two steps; it is neither returned nor
            ' kept.
            Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The whole source collection is converted to V23 before anything reaches the V30
            ' side, so if this call throws, the V30 converter is never reached.
            tempList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' Only the V23 data reaches this step, so a V30 field can be filled only from what
            ' survived the V20-to-V23 conversion.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(tempList)
        End Function

        '*************************
        '
        ' 機能　：　Collectionの生成を行う
        '
        ' 引数　：  ArrayList 変換元のコレクション
        ' 　　　　　ArrayList 変換先のコレクション
        '
        ' 戻り値：　Int32　変換した数
        ' 
        '*************************
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Int32 _
            ) As Int32
            Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The same full V20-to-V23 conversion as in CreateCollection runs first, regardless of
            ' intStartIndex.
            tempList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' destList and intStartIndex are handed to the V23-to-V30 MoveCollection unchanged,
            ' and its count is returned as is; this method adds no offset or range check of its
            ' own.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(tempList, destList, intStartIndex)
        End Function

        '*************************
        '
        ' 機能　：　CUserInfoV20 -> CUserInfoV30 へ変換する
        '
        ' 引数　：　Source CUserInfoV20
        '           Dest   CUserInfoV30
        '
        ' 戻り値：　CUserInfoV30
        ' 
        '*************************
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim tempItem1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' The V23 step gets Nothing as its destination, so no caller object is involved until
            ' the V30 step.
            tempItem1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)

            ' Because dest is ByVal here, the caller sees the converted item only through the
            ' return value, never through a reassigned dest.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(tempItem1, dest)

        End Function

#Region " CAuthUserSetting "
        '*************************
        '
        ' 機能　：　CAuthUserSettingV2 -> CAuthUserSettingV3 へ変換する
        '
        ' 引数　：　Source CAuthUserSettingV2
        ' 　　　　　Dest   CAuthUserSettingV3
        '
        ' 戻り値：　CAuthUserSettingV3
        ' 
        '*************************
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tempItem1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The intermediate setting is produced with no destination supplied.
            tempItem1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' dest is ByRef and handed on as is; the result is whatever the V23-to-V30 step
            ' returns.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tempItem1, dest)

        End Function
#End Region

#Region " CTypeCounter "
        '*************************
        '
        ' 機能　：　CTypeCounterV2 -> CTypeCounterV3 へ変換する
        '
        ' 引数　：　Source CTypeCounterV2
        ' 　　　　　Dest   CTypeCounterV3
        '
        ' 戻り値：　CTypeCounterV3
        ' 
        '*************************
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim tempItem1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is first lifted to V23 with Nothing as its destination.
            tempItem1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ' Only this final step receives the caller's dest.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tempItem1, dest)

        End Function
#End Region

#Region " CSizeCounter "
        '*************************
        '
        ' 機能　：　CSizeCounterV2 -> CSizeCounterV3 へ変換する
        '
        ' 引数　：　Source CSizeCounterV2
        ' 　　　　　Dest   CSizeCounterV3
        '
        ' 戻り値：　CSizeCounterV3
        ' 
        '*************************
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim tempItem1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter goes through the same V20-to-V23 stage as the other counters.
            tempItem1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' The V30 size counter is built from the V23 intermediate, and dest is passed through.
            Return DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tempItem1, dest)

        End Function

#End Region
#End Region

    End Class
End Namespace
