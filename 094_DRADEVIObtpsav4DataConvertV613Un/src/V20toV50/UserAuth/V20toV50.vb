' Converts user-authentication data (user entries and tracking entries) from the v2 object model
' to the V50 model by chaining three converters: V20toV23, then V23toV30, then V30toV50. Each call
' is evaluated inside out, so the v2 value enters the innermost V20toV23 call and the V30toV50
' result is returned. The two intermediate steps are always given Nothing as their destination,
' and only the final step receives the caller's dest or destList. CUser's item and setting
' conversions then copy the single v2 IsEnableOther flag onto six V50 function-limit flags. All
' methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV613

Namespace V20toV50.UserAuth
	''' <summary>
	''' Conversions for user entries; the oAppOption argument is handed only to the final V30toV50
	''' step, never to the two earlier ones.
	''' </summary>
	Public Class CUser
		''' <summary>
		''' データコレクションの作成
		''' </summary>
		''' <param name="sourceList">
		''' データコレクション
		''' </param>
		''' <returns>データコレクション</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
			' The v2 list becomes a V23 collection, then a V30 collection, and V30toV50 builds the
			' V50 collection from that together with oAppOption.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
		End Function


		''' <summary>
		''' データコレクションの移送
		''' </summary>
		''' <param name="sourceList">移送元データコレクション</param>
		''' <param name="destList">移送先データコレクション</param>
		''' <param name="intStartIndex">移送先開始インデックス</param>
		''' <returns>処理アイテム数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' The first two steps build complete intermediate collections, so the whole source
			' list is converted before V30toV50 moves anything into destList from intStartIndex
			' on; the item count returned comes from that last call.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
		End Function

		''' <summary>
		''' データアイテムの複写
		''' </summary>
		''' <param name="source">複写元データアイテム</param>
		''' <param name="dest">複写先データアイテム</param>
		''' <returns>複写先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
			' The V23 and V30 conversions each get Nothing as dest and work only on their own
			' results, while the caller's dest goes to the final step alone.
			Dim objRet As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
			' These six flags read IsEnableOther from the original v2 source, not from the
			' converted result, and overwrite whatever the chain set; for example IsEnableOther =
			' False leaves all six False. A source with no AuthUserSetting or FunctionLimit raises
			' NullReferenceException here.
			objRet.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
			objRet.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
			objRet.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
			objRet.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
			objRet.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
			objRet.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
			Return objRet
		End Function

		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

			' Same three-step chain as ConvertItem, but for the setting object on its own, with
			' oAppOption reaching only the V30toV50 step.
			Dim objRet As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
			' The same six-flag override as in ConvertItem, taken from the v2 IsEnableOther; if
			' the mapping changes, both methods have to be changed together.
			objRet.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
			objRet.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
			objRet.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
			objRet.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
			objRet.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
			objRet.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
			Return objRet

		End Function

		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			' A plain three-step chain with no app option and no adjustment afterwards, so the
			' result is exactly what V30toV50 returns.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			' The same plain chain as ConvertTypeCounter, applied to the size counter.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

		End Function

	End Class

	''' <summary>
	''' Conversions for tracking entries, built on the same chain as CUser but with no app option
	''' parameter and no flag adjustments.
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' データコレクションの作成
		''' </summary>
		''' <param name="sourceList">
		''' データコレクション
		''' </param>
		''' <returns>データコレクション</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
			' The v2 list passes through V20toV23 and V23toV30, and V30toV50 builds the returned
			' V50 collection.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function


		''' <summary>
		''' データコレクションの移送
		''' </summary>
		''' <param name="sourceList">移送元データコレクション</param>
		''' <param name="destList">移送先データコレクション</param>
		''' <param name="intStartIndex">移送先開始インデックス</param>
		''' <returns>処理アイテム数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The whole list is converted to V30 before V30toV50 moves the items into destList
			' starting at intStartIndex; its item count is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function

		''' <summary>
		''' データアイテムの複写
		''' </summary>
		''' <param name="source">複写元データアイテム</param>
		''' <param name="dest">複写先データアイテム</param>
		''' <returns>複写先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
			' Both intermediate steps get Nothing as dest, and the caller's dest is passed only to
			' V30toV50.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
			' A three-step chain with no adjustment afterwards; the caller's dest is used only in
			' the last step.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
		End Function
		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			' These are the CTrack-side counter converters, which are separate from
			' CUser.ConvertTypeCounter even though the signatures match.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function
		''' <summary>
		''' データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			' Same as ConvertTypeCounter, using the CTrack size-counter converters at each step.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
