' Converts the weekly timer settings and their lunch-time and overtime parts from V30 to V20,
' using V23 as an intermediate model. Each item method builds a V23 temporary first, makes sure a
' V20 destination exists, and then lets the V23-to-V20 converter fill it.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.Admin
	Public Class CWeeklyTimer

#Region "Method"

		Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V20.Device.AdminSetting.Permanent.CWeeklyTimer) As V20.Device.AdminSetting.Permanent.CWeeklyTimer
			' The V23 temporary is built before dest is checked, so a failure in the first stage
			' leaves the caller's dest untouched.
			Dim tempItem As V23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
			' A missing dest is created here rather than left to the second stage. Because dest is
			' ByRef, the caller's variable ends up holding the same instance that the V23-to-V20
			' call fills and returns.
			If dest Is Nothing Then
				dest = New V20.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If
			Return V23toV20.Admin.CWeeklyTimer.ConvertItem(tempItem, dest)
		End Function

		''' <summary>
		''' The list conversion does not take the create-if-missing step, because it has no
		''' destination parameter.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Return V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
		End Function

		''' <summary>
		''' Lunch time follows the same three steps as ConvertItem: the V23 temporary, then a
		''' guaranteed V20 destination, then the fill.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V20.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V20.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim tempItem As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
			If dest Is Nothing Then
				dest = New V20.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If
			Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tempItem, dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V20.Device.AdminSetting.Permanent.Parameter.COverTime) As V20.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim tempItem As V23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
			If dest Is Nothing Then
				dest = New V20.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If
			Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tempItem, dest)
		End Function
#End Region

	End Class

End Namespace
