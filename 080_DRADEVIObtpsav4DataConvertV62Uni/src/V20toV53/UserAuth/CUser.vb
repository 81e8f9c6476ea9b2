' Converts v2.0 user data (user collections, single users, user auth settings and counters) into
' v5.3 objects through the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v5.3 converters. The application
' option object is given only to the last stage. ConvertItem and ConvertAuthUserSetting then
' post-process the v5.3 result, filling six function-limit flags from the single IsEnableOther
' flag. They read that flag from the original v2.0 source rather than from an intermediate.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53.UserAuth

	''' <summary>
	''' ユーザー関連作業クラスのコンバート
	''' </summary>
	''' <remarks>v3.4</remarks>
	Public Class CUser

		''' <summary>
		''' Userコレクションクラスを生成します
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <returns>変換後Collectionクラス</returns>
		Public Shared Function CreateCollection( _
				ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
				ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
			' oAppOption is not passed to the inner converters; only the v3.0 to v5.3
			' CreateCollection uses it.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
				), _
				oAppOption _
			)
		End Function

		''' <summary>
		''' Userクラスを格納しているコレクションクラス内のコレクション間でコピーを行います
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <param name="destList">変換先Collectionクラス</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>変換後の開始インデックス</returns>
		Public Shared Function MoveCollection( _
				ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
				ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
				ByVal intStartIndex As Integer, _
				ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As Integer
			' The v2.3 and v3.0 stages only build collections. The v5.3 MoveCollection copies into
			' destList from intStartIndex using oAppOption, and its returned index is returned
			' unchanged. This method itself applies no IsEnableOther fan-out to the moved users.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
				), _
				destList, _
				intStartIndex, _
				oAppOption _
			)
		End Function

		''' <summary>
		''' Userクラスのコンバート
		''' </summary>
		''' <param name="source">変換元Userクラス(v2.0)</param>
		''' <param name="dest">変換先Userクラス</param>
		''' <returns>変換後Userクラス</returns>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
				ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
				ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As v4.DataObjectV53.Device.UserAuth.CUserInfo
			' The result of the first two stages is kept in a variable because the v5.3 result has
			' to be adjusted below before it is returned.
			Dim item As v3.DataObjectV30.Device.UserAuth.CUserInfo = _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
				Nothing)

			' dest is ByVal, so if the final step creates a new object the caller sees it only
			' through the return value.
			Dim itemDest As v4.DataObjectV53.Device.UserAuth.CUserInfo = _
				v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(item, dest, oAppOption)

			' These lines run after the conversion, so their values replace whatever it set for
			' the six flags. All six take the v2.0 IsEnableOther value; for example, IsEnableOther
			' False makes manual address input, scan to USB, mobile print, web browser, USB read
			' and auth device all False.
			itemDest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
			itemDest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
			itemDest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
			itemDest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
			itemDest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
			itemDest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther


			' itemDest is the object returned by the final step, now carrying the six overwritten
			' flags.
			Return itemDest

		End Function

		''' <summary>
		''' ユーザー設定クラスのコンバート
		''' </summary>
		''' <param name="source">変換元ユーザー設定クラス(v2.0)</param>
		''' <param name="dest">変換先ユーザー設定クラス</param>
		''' <returns>変換後ユーザー設定クラス</returns>
		Public Shared Function ConvertAuthUserSetting( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
				ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

			' Same two inner stages as ConvertItem, applied to the auth user settings on their
			' own.
			Dim item As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
				Nothing)

			' dest is ByRef here, but only the final step receives it.
			Dim itemDest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = _
				v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(item, dest, oAppOption)

			' Same fan-out as in ConvertItem, this time reading FunctionLimit directly from the
			' v2.0 settings: one IsEnableOther value sets all six newer flags.
			itemDest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
			itemDest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
			itemDest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
			itemDest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
			itemDest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
			itemDest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther


			Return itemDest


		End Function

		''' <summary>
		''' 機能別合計クラスのコンバート
		''' </summary>
		''' <param name="source">変換元機能別合計(v2.0)</param>
		''' <param name="dest">変換先機能別合計</param>
		''' <returns>変換後機能別合計</returns>
		Public Shared Function ConvertTypeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
			' Counters need no post-processing, so the final step's result is returned directly.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
				Nothing), _
			dest)

		End Function

		''' <summary>
		''' 台帳別合計クラスのコンバート
		''' </summary>
		''' <param name="source">変換元台帳別合計(v2.0)</param>
		''' <param name="dest">変換先台帳別合計</param>
		''' <returns>変換後台帳別合計</returns>
		Public Shared Function ConvertSizeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
			' Per-ledger counters follow the same plain chain as the per-function counters.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
				Nothing), _
			dest)

		End Function

	End Class

End Namespace
