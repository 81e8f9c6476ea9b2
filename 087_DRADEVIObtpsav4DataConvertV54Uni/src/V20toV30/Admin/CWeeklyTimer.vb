Namespace V20toV30.Admin
	''' <summary>
	''' DATAOBJECT V20. => DATAOBJECT V30. クラス：WeeklyTimer
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   MFP上でスケジュール項目を変更し、それをホストコンピューター上にある管理データに変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のWeeklyTimer設定オブジェクト</param>
		''' <param name="dest">DATAOBJECT V30.のWeeklyTimer設定オブジェクト</param>
		''' <returns>DATAOBJECT V30.のWeeklyTimer設定オブジェクト</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' Works in two steps. The v2 converter builds a new V23 object from the V20 setting.
			' The V23-to-V30 converter then produces the V30 object that is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   MFP上でスケジュール項目を変更し、それをホストコンピューター上にある管理データに変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のCWeeklyTimerSettingオブジェクト</param>
		''' <returns>DATAOBJECT V30.のCWeeklyTimerSettingオブジェクト</returns>
		Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The whole V20 collection is converted to a V23 collection first. The V30 collection
			' is then built from that intermediate result.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   MFP上でスケジュール項目を変更し、それをホストコンピューター上にある管理データに変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のCLunchTimeオブジェクト</param>
		''' <param name="dest">DATAOBJECT V30.のCLunchTime設定オブジェクト</param>
		''' <returns>DATAOBJECT V30.のCLunchTimeオブジェクト</returns>
		Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Lunch time goes first to a new V23 object. That object is then converted into dest,
			' and the V30 result is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   MFP上でスケジュール項目を変更し、それをホストコンピューター上にある管理データに変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V2.1のCOverTimeオブジェクト</param>
		''' <param name="dest">DATAOBJECT V30.のCOverTimeオブジェクト</param>
		''' <returns>DATAOBJECT V30.のCOverTimeオブジェクト</returns>
		Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			' Overtime uses the same chain: V20 to a new V23 object, then into dest as V30.
			Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
		End Function

	End Class
End Namespace
