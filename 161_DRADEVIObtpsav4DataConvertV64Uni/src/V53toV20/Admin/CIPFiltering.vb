' Converts V53 network IP-filtering and weekly-timer admin settings to the v2 V20 format by
' chaining existing step converters from V53 to V30, V30 to V23 and V23 to V20. Each method runs
' the first two steps with fresh intermediate objects, keeps the result in a V23 variable, and
' passes it with the caller's destination to the last step. CIPFiltering handles the filter and
' its address range, while CWeeklyTimer handles the timer, its setting list, lunch time and
' overtime.
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V53toV20.Admin
''' <summary>
''' Holds no state; its two methods differ only in which data object they pass through the chain.
''' </summary>
Public Class CIPFiltering

	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class CIPFiltering to CIPFiltering
	''' </summary>
	''' 
	''' <param name="source">Source class</param>
	''' <param name="dest">Destination class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering,
									   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering  '' lowver 23

		' Nothing is passed as each intermediate destination, so the V30 and V23 objects are new.
		' The caller's dest goes unchanged to the final step, which alone decides what happens
		' when dest is Nothing.
		ly23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(ly23, dest)

	End Function

	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class CFilteringAddressRange to CFilteringAddressRange
	''' </summary>
	''' 
	''' <param name="sourceList">Source class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
				As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange  '' lowver 23

		' List conversion takes no destination at any step; each step returns its own range
		' object.
		ly23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList))
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(ly23)

	End Function


End Class

''' <summary>
''' Like CIPFiltering it holds no state, but its item, lunch-time and overtime methods create the
''' V20 destination themselves before the last step.
''' </summary>
Public Class CWeeklyTimer

	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class CWeeklyTimer to CWeeklyTimer
	''' </summary>
	''' 
	''' <param name="source">Source class</param>
	''' <param name="dest">Destination class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer,
									   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer  '' lowver 23
		ly23 = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

		' Creating dest here, after the intermediate steps, means the final V23-to-V20 call always
		' receives an object; because dest is ByRef, the caller's variable is set to that object
		' too.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
		End If
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(ly23, dest)

	End Function

	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class CWeeklyTimerSettingCollection to CWeeklyTimerSettingCollection
	''' </summary>
	''' 
	''' <param name="sourceList">Source class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
				As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection  '' lowver 23

		' As with the filter range, the setting collection passes through all three steps without
		' a destination.
		ly23 = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(ly23)

	End Function
	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class CLunchTime to CLunchTime
	''' </summary>
	''' 
	''' <param name="source">Source class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime,
											ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
				As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime  '' lowver 23

		' Lunch time follows the same path as the whole timer, with the V53-to-V30 and V30-to-V23
		' steps given Nothing.
		ly23 = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

		' As in ConvertItem, the V20 object is created before the last step, so the final
		' converter fills an existing object.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
		End If

		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ly23, dest)

	End Function

	''' --------------------------------------------------------------------------------------------------
	''' <summary>
	''' Convert from class COverTime to COverTime
	''' </summary>
	''' 
	''' <param name="source">Source class</param>
	''' <param name="dest">Destination class</param>
	''' <returns>Converted object</returns>
	''' --------------------------------------------------------------------------------------------------
	Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime,
										   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
				   As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

		Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime  '' lowver 23

		' Overtime uses the same three-step chain, again with fresh intermediate objects.
		ly23 = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

		' The same create-if-missing rule applies here, so the value returned is the object the
		' ByRef dest now refers to, unless the final step returns a different one.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
		End If

		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(ly23, dest)

	End Function

End Class
End Namespace
