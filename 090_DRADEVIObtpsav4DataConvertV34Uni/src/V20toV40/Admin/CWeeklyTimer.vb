' Converts weekly-timer settings from v20 to v40, covering the timer itself, its setting
' collection, and its lunch-time and over-time parameters. Every method runs the same three-step
' chain (v20->v23, v23->v30, v30->v40), and only the final step sees the caller's destination.
' Intermediate objects begin as Nothing and live only for the call. ConvertLunchTime and
' ConvertOverTime are declared without an access modifier, which in Visual Basic makes them Public
' like the others.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports v2AdminSetting = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports Parameter2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports V20Convert = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V23Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V30Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent


Namespace V20toV40.Admin

	Public Class CWeeklyTimer

		''' <summary>
		''' Convert item (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertItem(source As v2AdminSetting.Permanent.CWeeklyTimer,
			ByRef dest As V40.CWeeklyTimer) As V40.CWeeklyTimer

			' v20->v23
			Dim objV23 As V23.CWeeklyTimer = Nothing
			' objV23 is a Nothing target; the converted v23 object comes back as the return value
			' and is what flows on.
			Dim contV23 As V23.CWeeklyTimer = V20Convert.Admin.CWeeklyTimer.ConvertItem(source, objV23)

			' v23->v30
			Dim objV30 As V30.CWeeklyTimer = Nothing
			' The output of the previous step is the only input here; the calls cannot be
			' reordered, because each converter takes a different model version and the code would
			' not compile.
			Dim contV30 As V30.CWeeklyTimer = V23Convert.Admin.CWeeklyTimer.ConvertItem(contV23, objV30)

			' v30->v40
			Return V30Convert.Admin.CWeeklyTimer.ConvertItem(contV30, dest)

		End Function

		''' <summary>
		''' Convert list (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertList(source As v2AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
			As V40.Parameter.CWeeklyTimerSettingCollection

			' v20 -> v30
			Dim objV30 As V30.Parameter.CWeeklyTimerSettingCollection = V23Convert.Admin.CWeeklyTimer.ConvertList(V20Convert.Admin.CWeeklyTimer.ConvertList(source))

			' v30 -> v40
			Return V30Convert.Admin.CWeeklyTimer.ConvertList(objV30)

		End Function

		''' <summary>
		''' Convert lunch time (v20->v40)
		''' </summary>
		Overloads Shared Function ConvertLunchTime(source As v2AdminSetting.Permanent.Parameter.CLunchTime,
			ByRef dest As V40.Parameter.CLunchTime) As V40.Parameter.CLunchTime

			' v20->v23
			Dim objV23 As V23.Parameter.CLunchTime = Nothing
			' This follows the same chain as ConvertItem but for the lunch-time parameter; the v23
			' result is taken from the return value.
			Dim contV23 As V23.Parameter.CLunchTime = V20Convert.Admin.CWeeklyTimer.ConvertLunchTime(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.CLunchTime = Nothing
			Dim contV30 As V30.Parameter.CLunchTime = V23Convert.Admin.CWeeklyTimer.ConvertLunchTime(contV23, objV30)

			' v30->v40
			Return V30Convert.Admin.CWeeklyTimer.ConvertLunchTime(contV30, dest)

		End Function

		''' <summary>
		''' Convert over time (v20->v40)
		''' </summary>
		Overloads Shared Function ConvertOverTime(source As v2AdminSetting.Permanent.Parameter.COverTime,
			ByRef dest As V40.Parameter.COverTime) As V40.Parameter.COverTime

			' v20->v23
			Dim objV23 As V23.Parameter.COverTime = Nothing
			' The over-time parameter goes through the same three steps, and only the v30->v40
			' call receives the caller's dest.
			Dim contV23 As V23.Parameter.COverTime = V20Convert.Admin.CWeeklyTimer.ConvertOverTime(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.COverTime = Nothing
			Dim contV30 As V30.Parameter.COverTime = V23Convert.Admin.CWeeklyTimer.ConvertOverTime(contV23, objV30)

			' v30->v40
			Return V30Convert.Admin.CWeeklyTimer.ConvertOverTime(contV30, dest)

		End Function
	End Class
End Namespace
