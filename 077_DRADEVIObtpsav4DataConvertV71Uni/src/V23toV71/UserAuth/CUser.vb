' Converts user-authentication data from the V23 model to the V71 model by chaining two existing
' converters. Each public method first turns the V23 input into V30 with the V23-to-V30 converter,
' then passes that V30 value to the V30-to-V71 method and returns its result unchanged. The
' collection, item and auth-user-setting methods forward the application option to the V71 step
' only, while the counter methods take none. Moving a collection converts the whole V23 collection
' before the start index is used, because the index reaches only the V71 move. The class keeps no
' state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V23toV71.UserAuth

	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     User認証一括 クラス群
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CUser
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     コレクション作成
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>変換先コレクション</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV71.Device.UserAuth.CUserInfoCollection
			' The V23 collection is rebuilt as a V30 collection, which then serves as the source
			' for the V71 collection. That intermediate is neither returned nor kept, so only the
			' V71 result reaches the caller.
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     ユーザーコレクション移動
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">移動先データリスト</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
			ByRef destList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
			' DataSpec No.64-10参照
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換処理(Item用)
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <param name="dest">変換先アイテム</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV71.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV71.Device.UserAuth.CUserInfo
			' The first step gets Nothing as its destination, so no caller object takes part in
			' the V23-to-V30 step and the caller's dest reaches only the V71 step. Because dest is
			' ByVal here, any other object the V71 step puts in its place reaches the caller only
			' through the return value.
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     User認証方式設定値 設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <param name="oAppOption">アプリケーションオプション</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
			' This follows the same two steps as ConvertItem, but here dest is ByRef and is handed
			' unchanged to the V71 step together with oAppOption. The V30 intermediate again
			' starts from Nothing.
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     TypeCounter設定値 設定処理(V23)
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
			' No application option takes part in either step, so the V71 counter depends only on
			' the V23 source and on dest.
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     SizeCounter設定値 設定処理(V23)
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
			' This mirrors ConvertTypeCounter for the size counter: V23 to V30 with no
			' destination, then V30 to V71 into dest, with no application option.
			Return (DataConvertV71.UnityToUnity.V30toV71.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest))
		End Function
	End Class
End Namespace
