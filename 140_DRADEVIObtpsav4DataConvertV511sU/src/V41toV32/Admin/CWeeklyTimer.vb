Imports V32Permanent = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports V32PermanentParameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports V41Permanent = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports V41PermanentParameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports ConvertAdmin = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.Admin

Namespace V41toV32.Admin

''' <summary>
''' Weekly timer conversion from V4.1 to V3.2. Every member forwards unchanged to the DataConvertV41
''' admin converter.
''' </summary>
Public Class CWeeklyTimer

#Region " Public Methods "


	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 週間タイマー諸王のEnterprise用⇒Unity用変換
	'！ 返り値  : Unity用の週間タイマー設定
	'！ 引数    : source 週間タイマー設定
	'！           dest 変換先
	' ********************************************************************************
	Public Shared Function ConvertItem(ByVal source As V41Permanent.CWeeklyTimer, ByRef dest As V32Permanent.CWeeklyTimer) As V32Permanent.CWeeklyTimer
		' dest is ByRef, so the caller sees any object the callee assigns to it, as well as the
		' return value.
		ConvertItem = ConvertAdmin.CWeeklyTimer.ConvertItem(source, dest)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 週間タイマー配下のEnterprise用⇒Unity用変換
	'！ 返り値  : Unity用の週間タイマー設定
	'！ 引数    : sourceList 週間タイマー設定
	' ********************************************************************************
	Public Shared Function ConvertList(ByVal sourceList As V41PermanentParameter.CWeeklyTimerSettingCollection) As V32PermanentParameter.CWeeklyTimerSettingCollection
		' Converts the whole setting collection and returns the V3.2 collection. There is no dest
		' argument to fill.
		ConvertList = ConvertAdmin.CWeeklyTimer.ConvertList(sourceList)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : ランチタイム情報のEnterprise 用⇒Unity 用変換
	'！ 返り値  : Unity 用のランチタイム情報 
	'！ 引数    : source As CLunchTime			変換元(Enterprise 用)のランチタイム情報 
	'　　　　　　ByRef dest As CLunchTime		変換先(Unity 用)のランチタイム情報 
	' ********************************************************************************
	Public Shared Function ConvertLunchTime(ByVal source As V41PermanentParameter.CLunchTime, ByRef dest As V32PermanentParameter.CLunchTime) As V32PermanentParameter.CLunchTime
		' Lunch time settings follow the same ByRef rule: a dest reassigned by the callee reaches
		' the caller.
		ConvertLunchTime = ConvertAdmin.CWeeklyTimer.ConvertLunchTime(source, dest)
	End Function

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : 延長タイマー情報のEnterprise 用⇒Unity 用変換 
	'！ 返り値  : Unity 用の延長タイマー情報 
	'！ 引数    : source As COverTime			変換元(Enterprise 用)の延長タイマー情報 
	'　　　　　　ByRef dest As COverTime		変換先(Unity 用)の延長 情報 
	' ********************************************************************************
	Public Shared Function ConvertOverTime(ByVal source As V41PermanentParameter.COverTime, ByRef dest As V32PermanentParameter.COverTime) As V32PermanentParameter.COverTime
		' Overtime settings are forwarded as is. Any reassignment of dest by the callee is visible
		' to the caller.
		ConvertOverTime = ConvertAdmin.CWeeklyTimer.ConvertOverTime(source, dest)
	End Function


#End Region


End Class
End Namespace
