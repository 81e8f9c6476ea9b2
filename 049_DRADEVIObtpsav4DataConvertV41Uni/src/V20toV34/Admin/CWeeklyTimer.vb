Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports CBaseObjP2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports CBaseObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports CBaseObjP23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports CBaseObj3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports CBaseObjP3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports CBaseObjP4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace V20toV34.Admin
	''' <summary>
	''' Class CWeeklyTimer
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.CWeeklyTimer</returns>
		Public Shared Function ConvertItem(ByVal source As CBaseObj2.CWeeklyTimer, ByRef dest As CBaseObj4.CWeeklyTimer) As CBaseObj4.CWeeklyTimer
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObj23.CWeeklyTimer = Nothing
			' The V20-to-V23 step comes from the v2 DataConvertV23 namespace, and the later steps
			' come from this V41 namespace. The target starts as Nothing, so no caller object is
			' touched before the last step.
			Dim objConverted2to3 As CBaseObj23.CWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObj3.CWeeklyTimer = Nothing
			' This takes the V23 result from above. The parameter type of each step fixes the
			' order of the steps.
			Dim objConverted3to4 As CBaseObj3.CWeeklyTimer = v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(objConverted3to4, dest)
		End Function

		''' <summary>
		''' The nested calls run innermost first: V20 to V23, then V23 to V30, then V30 to V34. No
		''' dest is taken, and each step's return value is the next step's input.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As CBaseObjP2.CWeeklyTimerSettingCollection) As CBaseObjP4.CWeeklyTimerSettingCollection
			' Convert V20 to V23, V23 to V30
			Dim objConverted3 As CBaseObjP3.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

			' Convert V30 to V34
			Return v4.DataConvertV41.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(objConverted3)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CLunchTime</returns>
		Public Shared Function ConvertLunchTime(ByVal source As CBaseObjP2.CLunchTime, ByRef dest As CBaseObjP4.CLunchTime) As CBaseObjP4.CLunchTime
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CLunchTime = Nothing
			' This is the same three-step chain as ConvertItem. Only the caller's dest reaches the
			' V30-to-V34 call, and the intermediate objects are dropped after use.
			Dim objConverted2to3 As CBaseObjP23.CLunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CLunchTime = Nothing
			Dim objConverted3to4 As CBaseObjP3.CLunchTime = v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(objConverted3to4, dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.COverTime</returns>
		Public Shared Function ConvertOverTime(ByVal source As CBaseObjP2.COverTime, ByRef dest As CBaseObjP4.COverTime) As CBaseObjP4.COverTime
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.COverTime = Nothing
			' Lunch and overtime settings go through each version's CWeeklyTimer converters, not
			' through a class of their own.
			Dim objConverted2to3 As CBaseObjP23.COverTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.COverTime = Nothing
			Dim objConverted3to4 As CBaseObjP3.COverTime = v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(objConverted3to4, dest)
		End Function
	End Class
End Namespace
