Option Strict On 
Option Explicit On 


Namespace V20toV322.Admin
	''' <summary>
	''' Conversion Class
	''' </summary>
	''' <remarks>
	''' This class is to convert the older version of class to the newer version of class.
	''' </remarks>
	Public Class CWeeklyTimer

		''' <summary>
		''' Convert WeeklyTimer
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted WeeklyTimer</returns>
		Public Shared Function ConvertItem( _
				 ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
				 ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

			' Innermost call first: V2.0 to V2.3, then V2.3 to V4.0, then V4.0 to V3.2.2.
			' Intermediate steps get Nothing as destination. Only the caller's dest, passed ByRef,
			' reaches the last step and may be replaced there.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem( _
					  v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem( _
					  v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' Convert List
		''' </summary>
		''' <param name="source">Source data</param>
		''' <returns>Converted List</returns>
		Public Shared Function ConvertList( _
				  ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' The setting collection has no destination parameter, so every step returns a new
			' collection. The result of the V40toV322 step is returned as is.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList( _
						v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList( _
						v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

		End Function

		''' <summary>
		''' Convert Lunch Time
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted Lunch Time</returns>
		Public Shared Function ConvertLunchTime( _
					ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
					ByRef dest As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' This follows the same route as ConvertItem. The ordering matters because each method
			' only accepts the type the previous step produces.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime( _
						v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime( _
						v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' Convert Over Time
		''' </summary>
		''' <param name="source">Source data</param>
		''' <param name="dest">Destination data</param>
		''' <returns>Converted Over Time</returns>
		Public Shared Function ConvertOverTime( _
					  ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
					  ByRef dest As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

			' Overtime uses the same chain, and only the final step sees the caller's dest.
			Return v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime( _
					  v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime( _
					  v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

		End Function

	End Class
End Namespace
