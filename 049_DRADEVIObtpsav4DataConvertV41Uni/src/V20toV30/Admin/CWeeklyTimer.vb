' Converts v2 weekly timer settings, their timer setting lists, and their lunch-time and overtime
' parameters to v3 form. Every method chains the same two converters: the V20toV23 stage in
' psa.v2.DataConvertV23 produces a v2.3 object, which the V23toV30 stage in psa.v4.DataConvertV41
' turns into the v3 object that is returned. The methods keep no state and do not call one
' another, so they can be used in any order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter


Namespace V20toV30.Admin

	Public Class CWeeklyTimer
		''' <summary>
		''' V2データオブジェクトをV3データオブジェクトに変換(単方項目のみ)
		''' </summary>
		''' <param name="source">V2データオブジェクト</param>
		''' <param name="dest">コピー先V3データオブジェクト</param>
		''' <returns>コピー先V3データオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' Nothing is the first stage's destination, and the caller's dest is seen only by the
			' second stage.
			ConvertItem = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' V2データオブジェクトタイマー設定をV3データオブジェクトに変換
		''' </summary>
		''' <param name="source">コピー元V2データオブジェクト(CWeeklyTimerSettingCollection)</param>
		''' <returns>コピー先V3データオブジェクト(CWeeklyTimerSettingCollection)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
			' ConvertList has no destination parameter, so the returned collection is its only
			' output.
			ConvertList = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
		End Function

		''' <summary>
		''' V2ランチタイムをV3ランチタイムに変換する
		''' </summary>
		''' <param name="source">コピー元V2データオブジェクト(CLunchTime)</param>
		''' <param name="dest">コピー先V3データオブジェクト(CLunchTime)</param>
		''' <returns>コピー先V3データオブジェクト(CLunchTime)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
			' This applies the same two-stage chain as ConvertItem to the CLunchTime parameter
			' alone.
			ConvertLunchTime = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
		End Function

		''' <summary>
		''' V2オーバータイムをV3オーバータイムに変換する
		''' </summary>
		''' <param name="source">コピー元V2データオブジェクト(COverTime)</param>
		''' <param name="dest">コピー先V3データオブジェクト(COverTime)</param>
		''' <returns>コピー先V3データオブジェクト(COverTime)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
			' This applies the same two-stage chain to the COverTime parameter, with dest passed
			' only to the v2.3-to-v3 stage.
			ConvertOverTime = psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
		End Function
	End Class
End Namespace
