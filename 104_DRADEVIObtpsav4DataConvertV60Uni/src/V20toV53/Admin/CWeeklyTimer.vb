' Converts weekly timer settings from v2 to the DataObjectV53 model by nesting the V20toV23,
' V23toV30 and V30toV53 converters, with the result flowing outward stage by stage. Besides the
' whole timer, it converts parts separately: the weekly setting collection, the lunch break and
' the extended time. Where a destination is taken, only the final stage receives it and the inner
' stages are given Nothing. No state is kept between calls.
Namespace V20toV53.Admin

  ''' <summary>
  ''' 週間タイマー情報 Convert
  ''' </summary>
  ''' <remarks>ver2->ver4変換</remarks>
  Public Class CWeeklyTimer

#Region " public ConvertItem "
    ''' <summary>
    ''' 情報変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks>ver2->ver4変換</remarks>
    Public Shared Function ConvertItem( _
       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
      ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

      ' The whole timer passes through all three stages. dest is ByRef and is handed only to
      ' V30toV53.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem( _
                  DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                    Nothing _
                  ), _
                  dest _
                )
    End Function
#End Region

#Region "Public ConvertList"
    ''' <summary>
    ''' 週間タイマーのリスト全体を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks>v2->v4</remarks>
    ''' 
    Public Shared Function ConvertList( _
       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
           ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      ' The setting list takes no destination. Each stage takes the previous stage's returned
      ' collection, and the V30toV53 result is returned as is.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
          DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source) _
        ) _
      )

    End Function
#End Region

#Region "Public ConvertLunchTime"
    ''' <summary>
    ''' 昼休憩を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks>v2->v4</remarks>
    ''' 
    Public Shared Function ConvertLunchTime( _
       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
          ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' For the lunch break, source and Nothing go to V20toV23, Nothing again to V23toV30, and
      ' dest only to V30toV53, the same order as ConvertItem.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
          DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
            source, _
            Nothing _
          ), _
          Nothing _
        ), _
        dest _
      )
    End Function
#End Region

#Region "Public ConvertOverTime"
    ''' <summary>
    ''' 拡張時間を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks>v2->v4</remarks>
    ''' 
    Public Shared Function ConvertOverTime( _
       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
          ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

      ' Extended time is chained exactly like the lunch break, with dest reaching only the
      ' V30toV53 stage and the inner stages starting from Nothing.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
          DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime( _
            source, _
            Nothing _
          ), _
          Nothing _
        ), _
        dest _
      )
    End Function
#End Region

  End Class
End Namespace
