' Converts V2.3 weekly timer settings to V3.2 by running the V23toV30 converter and then the
' V30toV32 converter of the same name. ConvertItem handles the whole timer, and ConvertList
' handles the collection of weekly timer settings. ConvertLunchTime and ConvertOverTime handle the
' lunch-time and overtime parameters. In each method, the V3.0 object returned by the first hop is
' the only input to the second, and the caller's destination, where there is one, is touched only
' in the second hop. Nothing is kept between calls.
Namespace V23toV32.Admin
	''' <summary>
	''' クラス名：CWeeklyTimer
	''' 機能　　：WEEKLY TIMERのDEVICE設定クラス
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' WEEKLY TIMERのDEVICE設定クラスを設定する
		''' </summary>
		''' <param name="source">V2 WEEKLY TIMER</param>
		''' <param name="dest">V32 WEEKLY TIMER</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
			'v2.3⇒v3.0⇒v3.2
            Dim _sourceV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim _destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The first hop is given Nothing as its destination, so the intermediate V3.0 timer
            ' comes from its return value.
            _destV30 = v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, _sourceV30)
            ' dest is ByRef in this method, so if the second hop assigns a new object through a
            ' ByRef parameter of its own, the caller's variable sees it.
            Dim _destV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(_destV30, dest)
			Return _destV32
		End Function
		''' <summary>
		''' WEEKLY TIMERのDEVICE設定クラスを設定する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			'v2.3⇒v3.0⇒v3.2
            Dim _sourceV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            _sourceV30 = v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Dim _destV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection path takes no destination, so each hop works only from its input and
            ' its return value.
            _destV32 = v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(_sourceV30)

			Return _destV32
		End Function
		''' <summary>
		''' WEEKLY TIMERのDEVICE設定クラスを設定する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
			'v2.3⇒v3.0⇒v3.2
            Dim _sourceV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim _destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' As in ConvertItem, the V3.0 lunch time is read from the return value, not from the
            ' Nothing destination passed in.
            _destV30 = v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, _sourceV30)
            Dim _destV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(_destV30, dest)
			Return _destV32
		End Function
		''' <summary>
		''' WEEKLY TIMERのDEVICE設定クラスを設定する
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
			'v2.3⇒v3.0⇒v3.2
            Dim _sourceV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim _destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' The second hop is given the V3.0 overtime object produced by the first, so the hops
            ' must run in this order.
            _destV30 = v3.DataConvertV32.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, _sourceV30)
            Dim _destV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(_destV30, dest)
			Return _destV32
		End Function

    End Class
End Namespace
