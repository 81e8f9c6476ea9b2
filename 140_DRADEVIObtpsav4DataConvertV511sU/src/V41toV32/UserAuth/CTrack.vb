Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Parameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V41Parameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports ConvertUserAuth = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.UserAuth

Namespace V41toV32.UserAuth

''' <summary>
''' Thin layer over the V41toV32 tracking converter. Every member forwards unchanged, so results,
''' null handling and errors come from that library.
''' </summary>
Public Class CTrack

#Region " Public Methods "
	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : Enterprise用のアクセス制御コレクション初期化処理
	'！ 返り値  : Enterprise用のアクセス制御コレクション
	' ********************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As V41UserAuth.CTrackInfoCollection) As V32UserAuth.CTrackInfoCollection
		' Builds the V3.2 tracking collection from the V4.1 list in one call.
		CreateCollection = ConvertUserAuth.CTrack.CreateCollection(sourceList)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御のコレクション移し換え
	'！ 返り値  : 0:失敗 1:成功
	'！ 引数    :Byval sourceList As CTrackInfoCollection コピー元
	'　　　　　　ByRef destList As CTrackInfoCollection	コピー先
	'　　　　　　Byval intStartIndex As Integer start
	' ********************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As V41UserAuth.CTrackInfoCollection, ByRef destList As V32UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
		' destList is ByRef, so the caller sees any collection the callee creates or assigns.
		' intStartIndex is passed through unchecked.
		MoveCollection = ConvertUserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : アクセス制御情報のEnterprise用⇒Unity用変換
	'！ 返り値  : Unity用のアクセス制御情報
	'！ 引数    : source 変換元
	'！           dest 変換先
	' ********************************************************************************
	Public Shared Function ConvertItem(ByVal source As V41UserAuth.CTrackInfo, ByVal dest As V32UserAuth.CTrackInfo) As V32UserAuth.CTrackInfo
		' dest is ByVal, so a replacement made by the callee does not reach the caller's variable.
		' Use the returned object.
		ConvertItem = ConvertUserAuth.CTrack.ConvertItem(source, dest)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 追跡設定情報のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の追跡設定情報 
	'！ 引数    : source As CTrackSetting      変換元(Enterprise 用)の追跡設定情報
	'　　　　　　ByRef dest As CTrackSetting 変換先(Unity 用)の追跡設定情報 
	' ********************************************************************************
	Public Shared Function ConvertTrackSetting(ByVal source As V41Parameter.CTrackSetting, ByRef dest As V32Parameter.CTrackSetting) As V32Parameter.CTrackSetting
		' dest is forwarded ByRef, so the caller sees both the return value and any object
		' assigned to dest.
		ConvertTrackSetting = ConvertUserAuth.CTrack.ConvertTrackSetting(source, dest)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 利用集計情報(Type)のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の利用集計情報(Type)
	'！ 引数    : source As CTypeCounter       変換元(Enterprise 用)の利用集計情報(Type)
	'　　　　　　ByRef dest As CTypeCounter 変換先(Unity 用)の利用集計(Type)情報
	' ********************************************************************************
	Public Shared Function ConvertTypeCounter(ByVal source As V41Parameter.CTypeCounter, ByRef dest As V32Parameter.CTypeCounter) As V32Parameter.CTypeCounter
		' Same ByRef rule: a dest reassigned by the callee reaches the caller.
		ConvertTypeCounter = ConvertUserAuth.CTrack.ConvertTypeCounter(source, dest)
	End Function


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 利用集計情報(Size)のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の利用集計情報(Size)
	'！ 引数    : source As CSizeCounter       変換元(Enterprise 用)の利用集計情報(Size)
	'　　　　　　ByRef dest As CSizeCounter 変換先(Unity 用)の利用集計(size)情報
	' ********************************************************************************
	Public Shared Function ConvertSizeCounter(ByVal source As V41Parameter.CSizeCounter, ByRef dest As V32Parameter.CSizeCounter) As V32Parameter.CSizeCounter
		' Forwards the size counter as is. A reassignment of dest by the callee is visible to the
		' caller.
		ConvertSizeCounter = ConvertUserAuth.CTrack.ConvertSizeCounter(source, dest)
	End Function

#End Region


End Class
End Namespace
