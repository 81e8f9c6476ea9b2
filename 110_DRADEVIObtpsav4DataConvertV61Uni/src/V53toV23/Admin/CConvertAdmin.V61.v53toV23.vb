' Converts V53 administrator settings, meaning IP filtering and weekly timer data, to the V23
' model in two hops: first through the V4 V53-to-V30 converter and then through the V3 V30-to-V23
' converter. The item methods pass Nothing as the V30 destination, so each call produces its
' intermediate object afresh. The weekly timer, lunch time and overtime methods create the
' caller's V23 destination when it is Nothing, before the final hop. The IP filtering and list
' methods leave that to the V30-to-V23 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V53toV23.Admin
	Public Class CIPFiltering
		''' <summary>
		''' dest is handed to the final hop as given, even when it is Nothing.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30, dest)
		End Function


		Public Shared Function ConvertList(ByVal sourceList As Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30)
		End Function
	End Class

	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

			' Because dest is ByRef, the new instance replaces the caller's Nothing, so the caller
			' ends up holding the same object the final hop receives and returns.
			If dest Is Nothing Then
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If

			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, dest)
		End Function

		''' <summary>
		''' Lists have no destination argument; the V23 collection returned is whatever the
		''' V30-to-V23 converter builds.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30)
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

			' This is the same create-if-Nothing step as for the timer itself, so a caller may
			' pass an unset lunch time variable and receive an instance through it.
			If dest Is Nothing Then
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If

			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

			Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

			' Overtime uses the same create-if-Nothing rule before the final hop.
			If dest Is Nothing Then
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If

			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, dest)
		End Function

	End Class


End Namespace
