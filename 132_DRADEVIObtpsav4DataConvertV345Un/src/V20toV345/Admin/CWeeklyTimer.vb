' Converts weekly-timer settings from the v2 data model to the V345 model by chaining three
' single-step converters: V20-to-V23, then V23-to-V30, then V30-to-V345. Each method passes the
' result of one step straight into the next, so the order is fixed and each stage sees only the
' output of the stage before it. Whole timers, their setting collections, lunch-time parameters
' and overtime parameters each have their own chain. The first two steps get Nothing as their
' dest, and only the final step receives the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345


Namespace V20toV345.Admin

Public Class CWeeklyTimer

#Region "エントリポイント"

    ''' <summary>
    ''' CWeeklyTimer 変換処理エントリポイント
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' Still Nothing when it is passed as the dest of the V23-to-V30 step, so that step starts
        ' without a prepared V30 object.
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The innermost call runs first: the v2 source becomes V23 with a literal Nothing dest,
        ' then becomes V30. The V30-to-V345 step then receives the caller's dest, and its return
        ' value is returned unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), obj30), dest)
    End Function

    ''' <summary>
    ''' List form of the same chain, with no dest at any stage. Each stage's collection is handed
    ''' whole to the next stage, so the returned V345 collection is exactly what the last
    ''' ConvertList builds from the V30 collection.
    ''' </summary>
    Public Shared Shadows Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertList( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

    End Function
#End Region

#Region "CLunchTime"

    ''' <summary>
    ''' CLunchTime 変換処理エントリポイント
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Both intermediates start as Nothing: obj23 is the dest of the V20-to-V23 step and obj30
        ' is the dest of the V23-to-V30 step.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        ' The lunch-time chain runs in the fixed order v2 to V23 to V30 to V345, and only the last
        ' stage gets the caller's dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertLunchTime( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, obj23), obj30), dest)
    End Function
#End Region

#Region "COverTime"

    ''' <summary>
    ''' COverTime 変換処理エントリポイント
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Empty intermediate dest for the first step; the overtime value reaches V345 only through
        ' the V23 and V30 stages.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        ' Same three-stage order as the lunch-time chain, with obj23 and obj30 as the first two
        ' dests and the caller's dest used only at the end.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertOverTime( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, obj23), obj30), dest)
    End Function
#End Region


End Class
End Namespace
