' Converts user-authentication data (user collections, single users, user function settings, and
' type and size counters) from V20 to V50 through the V20toV23, V23toV30 and V30toV50 converters.
' Where the V30toV50 step's signature takes the application option object, it is passed only to
' that step. After conversion, CreateCollection, ConvertItem and ConvertAuthUserSetting overwrite
' six V50 function-limit flags with the single V20 IsEnableOther value, so those flags mirror that
' one V20 setting. Each method computes its V30 intermediate locally, and nothing is shared
' between calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3

Namespace V20toV50.UserAuth
    Public Class CUser

        '-------------------------------------------------------------------------
        ' DataVersion2→Version5
        '-------------------------------------------------------------------------
        '項目コレクション用
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim _D3 As DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The intermediate hops take no app option; only the V30toV50 call on the next line
            ' gets oAppOption.
            _D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' Whatever the final step sets for the six function-limit flags, the loop below runs
            ' afterwards, so its values are the ones kept.
            Dim result As DataObjectV50.Device.UserAuth.CUserInfoCollection = DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(_D3, oAppOption)
            ' As in ConvertItem, the six flags of each user copy the V20 IsEnableOther value.
            For i As Integer = 0 To sourceList.Count - 1
                ' Index i is used on both lists, so result must hold at least sourceList.Count
                ' users in source order. An empty source list skips the loop and returns result as
                ' converted. For example, a V20 user 0 with IsEnableOther = False ends with all
                ' six flags False.
                With result(i).AuthUserSetting.FunctionLimit
                    .IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableMobilePrint = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableWebBrowser = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableUsbRead = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableAuthDevice = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                End With
            Next
            ' The returned collection is the one built by the V30toV50 step, with the flag changes
            ' made in place.
            Return result
        End Function
        '項目コレクション用(移し変え)
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim _D3 As DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' As in CreateCollection, the whole list is converted to V30 before destList is
            ' involved.
            _D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' This path returns the V30toV50 MoveCollection result directly; no IsEnableOther copy
            ' is applied to the users written into destList.
            Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(_D3, destList, intStartIndex, oAppOption)
        End Function
        '項目ごと
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
			Dim _D3 As DataObjectV30.Device.UserAuth.CUserInfo
            Dim result As DataObjectV50.Device.UserAuth.CUserInfo
            ' Both intermediate conversions get Nothing as their destination, so the caller's dest
            ' reaches only the V30toV50 step.
            _D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The assignments below change this returned object, which is the one handed back to
            ' the caller.
            result = DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(_D3, dest, oAppOption)
            ' The six flags read the original V20 source, not the V23 or V30 intermediates, so the
            ' raw V20 value replaces any mapping the chain did. For example, IsEnableOther = True
            ' turns all six V50 flags on.
            result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther ' 手動アドレス設定
            result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther ' USBメモリー保存
            result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther ' モバイルプリント
            result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther ' ウェブブラウザー
            result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther ' USBメモリー読込み
            result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther ' 認証・認証解除
            Return result
		End Function


        'ユーザー機能設定(移し変え)
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim result As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' The same chain is applied to the setting object alone, without any owning user.
            V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            ' dest is ByRef here and is forwarded to the final step together with oAppOption.
            result = DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(V3, dest, oAppOption)
            ' This is the same six-flag copy as in ConvertItem, applied to result.FunctionLimit
            ' directly because this method works on the setting rather than the whole user.
            result.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther ' 手動アドレス設定
            result.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther ' USBメモリー保存
            result.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther ' モバイルプリント
            result.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther ' ウェブブラウザー
            result.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther ' USBメモリー読込み
            result.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther ' 認証・認証解除
            ' The returned setting carries both the converted fields and the six copied flags.
            Return result
		End Function


		'形式別ユーザーカウント(移し変え)
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			' Counter conversion takes no app option at any hop.
			V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
			' Only this step sees the caller's dest.
			Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(V3, dest)
		End Function

		'サイズ別ユーザーカウント(移し変え)
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			' The size counter takes the same path as the type counter, with Nothing as each
			' intermediate destination.
			V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
			' The result of the V30toV50 step is returned without change.
			Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(V3, dest)
		End Function


		'-------------------------------------------------------------------------
		' DataVersion2→Version5
		'-------------------------------------------------------------------------
	End Class
End Namespace
