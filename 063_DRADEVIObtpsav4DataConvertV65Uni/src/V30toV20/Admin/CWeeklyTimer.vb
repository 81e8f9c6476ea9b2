' Converts weekly timer settings, including their lunch-time and overtime parts, from the
' DataObjectV30 model down to the v2.DataObject model through an intermediate DataObjectV23
' object. Each item method first runs the V30toV23 CWeeklyTimer converter with an empty
' intermediate target. It then creates the caller's dest if it is Nothing and lets the V23toV20
' CWeeklyTimer converter fill and return it. The timer setting list method runs the same chain
' without any target. Nothing is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent

Namespace V30toV20.Admin
''' <summary>
''' Every member is Shared and the class has no fields, so calls carry nothing over from one
''' another.
''' </summary>
Public Class CWeeklyTimer
#Region "WeeklyTimer.root"
    ''************************************************************************************
    ''' <summary>
    ''' WeeklyTimerオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">WeeklyTimerオブジェクト</param>
    ''' <returns>WeeklyTimerオブジェクト</returns>
    ''' <history>v2.000  2014.03.04  合併計画対応
    '''          V2.040  2014.04.14  5E CT Bug_27808
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As  _
          psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
          ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        'CWeeklyTimerオブジェクト変換
        Dim tmpSource As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = source
        ' The intermediate starts as Nothing, so the DataObjectV23 timer is built fresh from
        ' source on every call.
        Dim tmpDest As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The first hop never sees dest. The caller's object is only touched after the
        ' intermediate DataObjectV23 timer exists.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpSource, tmpDest)

        '各変換先へ変換処理実行
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
        ' By this point dest is never Nothing, because the If above creates an empty v2 timer when
        ' none was given. Since dest is ByRef, the caller's variable now refers to that new
        ' object, which the V23toV20 step fills and returns.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpDest, dest)

    End Function
#End Region

#Region "WeeklyTimer.WeeklyTimerSettingCollection"
    ''************************************************************************************
    ''' <summary>
    ''' WeeklyTimerSettingオブジェクト一覧変換
    ''' </summary>
    ''' <param name="sourceList">WeeklyTimerSetting一覧オブジェクト</param>
    ''' <returns>返却されたWeeklyTimerSettingCollectionオブジェクト</returns>
    ''' <history>v2.000  2014.03.04  合併計画対応
    '''          V2.040  2014.04.14  5E CT Bug_27808
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertList(ByVal sourceList As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        'WeeklyTimerSetting 変換
        Dim tmpResult As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        '各変換先へ変換処理実行
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmpResult)
    End Function
#End Region

#Region "WeeklyTimer.macUsabilitySetting.macSetting.lunchTime"

    ''************************************************************************************
    ''' <summary>
    ''' LunchTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">変換元LunchTimeオブジェクト</param>
    ''' <returns>LunchTimeオブジェクト</returns>
    ''' <history>v2.000  2014.03.07  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertLunchTime(ByVal source As  _
          psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
          ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'CLunchTimeオブジェクト変換
        Dim tmpSource As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        ' Lunch time follows the same pattern as the whole timer: first a fresh DataObjectV23
        ' intermediate, then a dest that is known to exist.
        Dim tmpDest As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        ' Only the DataObjectV30 source is read here; the caller's dest stays untouched until
        ' after this hop.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource, tmpDest)

        '各変換先へ変換処理実行
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        ' dest is never Nothing here. If the caller passed Nothing, the empty CLunchTime created
        ' just above is stored in the caller's ByRef variable and is also the object the V23toV20
        ' step fills.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpDest, dest)
    End Function

#End Region

#Region "WeeklyTimer.macUsabilitySetting.macSetting.overTime"
    ''************************************************************************************
    ''' <summary>
    ''' overTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">overTimeオブジェクト</param>
    ''' <returns>overTimeオブジェクト</returns>
    ''' <history>v2.000  2014.03.07  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertOverTime(ByVal source As  _
          psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
               ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

        'COverTimeオブジェクト変換
        Dim tmpSource As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = source
        ' Overtime uses its own fresh DataObjectV23 intermediate, independent of any lunch-time or
        ' timer conversion done before.
        Dim tmpDest As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        ' The V30toV23 result replaces the Nothing placeholder and is the only data the final step
        ' receives from source.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpSource, tmpDest)

        '各変換先へ変換処理実行
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
        ' As with lunch time, a missing dest has already been replaced by a new empty COverTime
        ' that the caller now holds. That same object is passed here to be filled and returned.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpDest, dest)
    End Function

#End Region

End Class
End Namespace
