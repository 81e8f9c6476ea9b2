' Forwards V31-to-V41 weekly timer conversion to the class with the same name under
' DataConvertV41.UnityToUnity. This covers the timer itself, its setting list, lunch time and
' overtime, and each result is returned unchanged.
Namespace V31toV41.Admin
  Public Class CWeeklyTimer
    ''' <summary>
    ''' dest is ByRef and is passed through, so the callee may assign the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes no destination, so the callee produces the V41 collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    ''' <summary>
    ''' dest is ByRef and passed through, as for ConvertItem.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' dest is ByRef and passed through, as for ConvertItem.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

  End Class
End Namespace
