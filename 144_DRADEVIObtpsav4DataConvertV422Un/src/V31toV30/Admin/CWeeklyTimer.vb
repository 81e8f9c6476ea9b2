' Converts weekly timer settings from v31 back to v30. It covers the timer item itself, its
' collection of weekly settings, and its overtime and lunch-time parameters. Every method forwards
' to the same-named member of DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer and returns
' that result unchanged. The class holds no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common

Namespace V31toV30.Admin
	Public Class CWeeklyTimer
		''' <summary>
		''' dest is ByRef and is forwarded as is, and the converted v30 timer is also returned.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
                                         , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
		End Function
        ''' <summary>
        ''' This method takes and returns a whole collection of weekly timer settings; the delegate
        ''' does all per-entry work.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' The overtime parameter is converted into the ByRef dest by the delegate.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

        ''' <summary>
        ''' This method has the same pattern as ConvertOverTime, applied to the lunch-time
        ''' parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

	End Class
End Namespace
