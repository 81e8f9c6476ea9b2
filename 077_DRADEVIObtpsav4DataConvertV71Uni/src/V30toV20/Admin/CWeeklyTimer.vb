' Converts weekly timer settings, their setting list, and the lunch-time and overtime parameters
' from V30 down to the unversioned DataObject model, passing through V23. ConvertItem,
' ConvertLunchTime and ConvertOverTime share one pattern. Each converts into a local V23 variable
' that starts as Nothing, ensures the caller's ByRef dest holds an object, and then lets the
' V23-to-V20 converter work on it. ConvertList just chains the two list conversions, and nothing
' is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.Admin
	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     CWeeklyTimer変換処理クラス
	''' </summary>
	''' <remarks>
	'''     DataSpec No.64-13
	''' </remarks>
	''' -------------------------------------------------------------------------------
	Public Class CWeeklyTimer
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>RES</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertItem( _
		 ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
		 ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			' The variable starts as Nothing, so the V30-to-V23 step receives no existing object.
			' The V23 value that step returns is kept here and used only as the source of the
			' second step.
			Dim oDestination As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

			' ユニティV23オブジェクトへの変換
			oDestination = DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, oDestination)

			' ユニティV20オブジェクトへの変換
			If (dest Is Nothing) Then dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			' The line above guarantees that dest is not Nothing here. A caller that passes
			' Nothing gets a new V20 timer assigned to its own variable before the V23-to-V20 step
			' runs, so that step receives an existing object instead of Nothing.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(oDestination, dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換(List)
		''' </summary>
		''' <param name="sourceList">変換元(List)</param>
		''' <returns>変換後(List)</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertList( _
		 ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
		 As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The V23 list from the inner call goes directly to the V23-to-V20 list conversion.
			' Unlike ConvertItem, no destination object is prepared.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
			  DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換(LunchTime)
		''' </summary>
		''' <param name="source">変換元(LunchTime)</param>
		''' <param name="dest">変換先(LunchTime)</param>
		''' <returns>変換先(LunchTime)</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertLunchTime( _
		 ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
		 ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' This has the same shape as ConvertItem: the V23 lunch-time intermediate begins as
			' Nothing and then holds the first step's result.
			Dim oDestination As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

			' ユニティV23オブジェクトへの変換
			oDestination = DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, oDestination)

			' ユニティV20オブジェクトへの変換
			If (dest Is Nothing) Then dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' If dest arrived as Nothing it has just been given a new V20 lunch-time object, so
			' the second step always receives an instance. For example, calling with dest =
			' Nothing sets the caller's variable to the newly created CLunchTime before conversion
			' starts.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oDestination, dest))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     変換(OverTime)
		''' </summary>
		''' <param name="source">変換元(OverTime)</param>
		''' <param name="dest">変換先(OverTime)</param>
		''' <returns>変換先(OverTime)</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Overloads Function ConvertOverTime( _
		 ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
		 ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			' This is the V23 overtime intermediate, which starts as Nothing like the other
			' single-object conversions here.
			Dim oDestination As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

			' ユニティV23オブジェクトへの変換
			oDestination = DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, oDestination)

			' ユニティV20オブジェクトへの変換
			If (dest Is Nothing) Then dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			' As with lunch time, a Nothing dest is first replaced by a new V20 COverTime. The
			' V23-to-V20 overtime conversion therefore never gets Nothing as its destination.
			Return (DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oDestination, dest))
		End Function
	End Class
End Namespace
