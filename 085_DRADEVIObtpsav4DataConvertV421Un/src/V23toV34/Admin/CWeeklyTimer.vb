' Converts the V23 weekly-timer settings, its settings collection, and its lunch-time and overtime
' parameters to V34 in two hops. Each public method pairs with the same-named V23toV30 and
' V30toV34 CWeeklyTimer methods. Both stage namespaces are imported, yet every call is written
' fully qualified, so the two same-named CWeeklyTimer classes are never confused. Each method
' builds a local V30 intermediate that goes out of scope after the second stage. Nothing is kept
' between calls, so the methods can be used in any order.
Imports DRADEVIO.BT.PSA
Imports DRADEVIO.BT.PSA.V4.DataObjectV34
Imports DRADEVIO.BT.PSA.V2.DataObjectV23
Imports DRADEVIO.BT.PSA.V3.DataObjectV30
Imports DRADEVIO.BT.PSA.V4.DataConvertV421.UnityToUnity.V23toV30
Imports DRADEVIO.BT.PSA.V4.DataConvertV421.UnityToUnity.V30toV34

Namespace V23toV34.Admin
  Public Class CWeeklyTimer

    ''' <summary>
    ''' [ConvertItemメソッド] ※必須
    ''' 概要：移送元オブジェクトから移送先オブジェクトに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <param name="dest">[OUT] 移送先オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
      Dim lv_src As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = CType(source, V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer)
      ' Nothing on entry, so the V23toV30 stage gets no V30 target. Its return value becomes the
      ' input of the V30toV34 stage, together with the caller's dest, which this method passes on
      ' without reading.
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(lv_dest30, dest)

    End Function

    ''' <summary>
    ''' 概要：コレクションからコレクションに、オブジェクトの（保持する）内容を移送する
    ''' </summary>
    ''' <param name="source">[IN] 移送元オブジェクト</param>
    ''' <returns>移送先オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' The collection path takes no destination. The V30 collection returned by the first stage
      ' is the only thing handed to the second stage, whose result is returned as is.
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(lv_dest30)

    End Function

    ''' <summary>
    ''' Uses the same two-stage route as ConvertItem, applied only to the lunch-time parameter type.
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
      ' The CType casts to the parameter's own declared type, so lv_src is the same reference as
      ' source.
      Dim lv_src As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = CType(source, V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime)
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(lv_dest30, dest)
    End Function

    ''' <summary>
    ''' Overtime counterpart of ConvertLunchTime; this overload is chosen by the V23 and V34
    ''' COverTime parameter types.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                     ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                        As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
      Dim lv_src As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = CType(source, V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime)
      Dim lv_dest30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
      '下位→V30
      lv_dest30 = V4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(lv_src, lv_dest30)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(lv_dest30, dest)
    End Function

  End Class
End Namespace
