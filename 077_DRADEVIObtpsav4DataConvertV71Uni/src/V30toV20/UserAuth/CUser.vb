' Converts user-authentication data from V30 to the unversioned DataObject model in two steps, V30
' to V23 and then V23 to V20. This covers user collections, single user entries, the auth-user
' setting and its type and size counters. No application option is used at any step, and the first
' step never receives a caller-supplied destination. Moving a collection converts the whole V30
' collection to V23 before the start index is applied in the V23-to-V20 move. Each method returns
' the second step's result as it is, and the class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.UserAuth
	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     User認証方式別一括 クラス群
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CUser
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     コレクション作成
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換先コレクション</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
			' The V23 user collection is built first and used only as the source of the V20
			' collection. Nothing of the intermediate is kept.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     ユーザーコレクション移動
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">移動先データリスト</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
			ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			' DataSpec No.64-10参照
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換処理(Item用)
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <param name="dest">変換先アイテム</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
			' The first step is called with Nothing as its destination. Because dest is ByVal, a
			' replacement made by the V23-to-V20 step reaches the caller only as the return value.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     User認証方式設定値 設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
			' The auth-user setting is converted V30 to V23 with no destination, then V23 to V20
			' into the caller's ByRef dest.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     TypeCounter設定値 設定処理(V23)
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
			' The type counter follows the same chain, and the result is whatever the V23-to-V20
			' type counter conversion returns.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     SizeCounter設定値 設定処理(V23)
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
			' The size counter uses the same chain as the type counter and returns the V23-to-V20
			' result.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest))
		End Function
	End Class
End Namespace
