' Raises v2 weekly timer settings to V50 form: the timer itself, its collection of timer settings,
' and the lunch-time and overtime parameters. Each method runs the same three-stage chain in this
' order: V20toV23, then V23toV30 from the V30 conversion library, then V30toV50 from this library.
' The order is fixed because each converter accepts only the previous version's type.
' Intermediates live in local variables and are not shared between calls.
Namespace V20toV50.Admin
  Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is forwarded only to the V30toV50 step. The two earlier steps are given typed Nothing
    ''' destinations, so their results come solely from their return values and only the final step
    ''' touches the caller's object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tmpObj, CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer))
      Return v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(tmpObjV30, dest)
    End Function


    ''' <summary>
    ''' Collections are converted without a destination: each stage returns the whole collection for
    ''' the next stage, and the V50 collection returned by the last stage is the result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(tmpObj)
      Return v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(tmpObjV30)
    End Function

    ''' <summary>
    ''' Lunch-time parameters follow the same chain; each stage's declared type is the next stage's
    ''' input type, so changing one converter means adjusting the variable types around it.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpObj, CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime))
      Return v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(tmpObjV30, dest)
    End Function

    ''' <summary>
    ''' Overtime parameters go through the same three stages, with dest reaching only the last one.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpObj, CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime))

      Return v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(tmpObjV30, dest)
    End Function


  End Class
End Namespace
