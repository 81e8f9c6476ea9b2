' Converts weekly timer lists, lunch-time settings and out-of-hours settings from the version 2
' permanent admin model to the version 5211 model. It chains the 2-to-2.3, 2.3-to-3.0 and
' 3.0-to-5211 library converters. None of the methods calls another in this class; each is a
' standalone nested call with no shared state.
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity


Namespace V20tov5211.Admin
  ''' <summary>
  ''' WeeklyTimer情報 クラス 
  ''' </summary>
  Public Class CWeeklyTimer
    ''' <summary>
    ''' WeeklyTimer情報のコレクションを生成
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As V2Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
     As V4Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' The timer collection passes through ConvertList at every stage, and no destination object
      ' is supplied at any point.
      Return _
        V4DataConvertv5211.V30tov5211.Admin.CWeeklyTimer.ConvertList(V3DataConvertV30.V23toV30.Admin.CWeeklyTimer.ConvertList( _
          V2DataConvertV23.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    ''' <summary>
    ''' ランチタイム設定
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertLunchTime(ByVal source As V2Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' The intermediate stages get Nothing as their destination. The caller's ByRef dest is
      ' handed only to the 5211 stage, whose result is returned.
      Return V4DataConvertv5211.V30tov5211.Admin.CWeeklyTimer.ConvertLunchTime(V3DataConvertV30.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V2DataConvertV23.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' 活動時間外設定
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertOverTime(ByVal source As V2Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4Device.AdminSetting.Permanent.Parameter.COverTime) As V4Device.AdminSetting.Permanent.Parameter.COverTime

      ' The out-of-hours conversion follows the same pattern as ConvertLunchTime. The returned
      ' object is the one produced by the final stage.
      Return V4DataConvertv5211.V30tov5211.Admin.CWeeklyTimer.ConvertOverTime(V3DataConvertV30.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V2DataConvertV23.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function
  End Class
End Namespace
