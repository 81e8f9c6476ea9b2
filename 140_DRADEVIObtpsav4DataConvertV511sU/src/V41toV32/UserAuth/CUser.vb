Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Parameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V41Parameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports ConvertUserAuth = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.UserAuth

Namespace V41toV32.UserAuth

''' <summary>
''' Thin layer over the V41toV32 user converter. Every member forwards unchanged, so results, null
''' handling and errors are those of that library.
''' </summary>
Public Class CUser

#Region " Public Methods "

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : Enterprise用のアクセス制御コレクション初期化処理
	'！ 返り値  : Enterprise用のアクセス制御コレクション
	' ********************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As V41UserAuth.CUserInfoCollection) As V32UserAuth.CUserInfoCollection
		' Builds the V3.2 user collection from the V4.1 list in one call. Nothing here is copied
		' or checked first.
		CreateCollection = ConvertUserAuth.CUser.CreateCollection(sourceList)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御のコレクション移し換え
	'！ 返り値  : 0:失敗 1:成功
	'！ 引数    :Byval sourceList As CUserInfoCollection コピー元
	'　　　　　　ByRef destList As CUserInfoCollection	コピー先
	'　　　　　　Byval intStartIndex As Integer start
	' ********************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As V41UserAuth.CUserInfoCollection, ByRef destList As V32UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
		' destList is ByRef, so the caller sees any collection the callee creates or assigns.
		' intStartIndex is passed through without a range check.
		MoveCollection = ConvertUserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御情報のEnterprise用⇒Unity用変換
	'！ 返り値  : Unity用のアクセス制御情報
	'！ 引数    : source 変換元
	'！           dest 変換先
	' ********************************************************************************
	Public Shared Function ConvertItem(ByVal source As V41UserAuth.CUserInfo, ByVal dest As V32UserAuth.CUserInfo) As V32UserAuth.CUserInfo
		' dest is ByVal here, so if the callee replaces dest, the caller's variable still holds
		' the old reference. Use the returned object.
		ConvertItem = ConvertUserAuth.CUser.ConvertItem(source, dest)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 認証設定情報のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の認証設定情報 
	'！ 引数    : source As CAuthUserSetting       変換元(Enterprise 用)の認証設定情報
	'　　　　　　ByRef dest As CAuthUserSetting 変換先(Unity 用)の認証設定情報 
	' ********************************************************************************
	Public Shared Function ConvertAuthUserSetting(ByVal source As V41Parameter.CAuthUserSetting, ByRef dest As V32Parameter.CAuthUserSetting) As V32Parameter.CAuthUserSetting
		' dest is forwarded ByRef, so the caller sees any object the callee assigns to it, as well
		' as the return value.
		ConvertAuthUserSetting = ConvertUserAuth.CUser.ConvertAuthUserSetting(source, dest)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 利用集計情報(Type)のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の利用集計情報(Type)
	'！ 引数    : source As CTypeCounter       変換元(Enterprise 用)の利用集計情報(Type)
	'　　　　　　ByRef dest As CTypeCounter 変換先(Unity 用)の利用集計(Type)情報
	' ********************************************************************************
	Public Shared Function ConvertTypeCounter(ByVal source As V41Parameter.CTypeCounter, ByRef dest As V32Parameter.CTypeCounter) As V32Parameter.CTypeCounter
		' Same ByRef rule as the other dest parameters: a replacement assigned by the callee
		' reaches the caller.
		ConvertTypeCounter = ConvertUserAuth.CUser.ConvertTypeCounter(source, dest)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 利用集計情報(Size)のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の利用集計情報(Size)
	'！ 引数    : source As CSizeCounter       変換元(Enterprise 用)の利用集計情報(Size)
	'　　　　　　ByRef dest As CSizeCounter 変換先(Unity 用)の利用集計(size)情報
	' ********************************************************************************
	Public Shared Function ConvertSizeCounter(ByVal source As V41Parameter.CSizeCounter, ByRef dest As V32Parameter.CSizeCounter) As V32Parameter.CSizeCounter
		' Forwards the size counter as is. Any reassignment of dest by the callee is visible to
		' the caller.
		ConvertSizeCounter = ConvertUserAuth.CUser.ConvertSizeCounter(source, dest)
	End Function

#End Region


End Class
End Namespace
