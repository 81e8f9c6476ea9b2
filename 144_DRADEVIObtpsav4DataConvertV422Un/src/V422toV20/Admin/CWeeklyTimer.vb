' Converts V4.2.2 weekly timer settings and their parts (the setting list, lunch time and
' overtime) down to V2.0 through three chained converters: V4.2.2 to V3.0, V3.0 to V2.3 and V2.3
' to V2.0. The intermediate stages always get Nothing as target and so produce new objects. Before
' the final stage, the item, lunch time and overtime methods create a V2.0 target when the caller
' passed Nothing. Because dest is ByRef, the caller's variable then refers to that object; the
' list method takes no target.
Namespace V422toV20.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert item 
    ''' </summary>
    ''' <param name="Source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        'WeeklyTimer
        Dim convertWeeklyTimer As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The first two stages run V4.2.2 to V3.0, then V3.0 to V2.3, each into a new object.
        convertData2 = V422toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        convertData1 = V30toV23.Admin.CWeeklyTimer.ConvertItem(convertData2, Nothing)
        ' Makes sure the final stage always writes into an existing object; because dest is ByRef,
        ' a caller that passed a Nothing variable gets the new timer object in that variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        ' Only this last stage receives the caller's target.
        convertWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(convertData1, dest)

        Return convertWeeklyTimer

    End Function
    ''' <summary>
    ''' Convert item 
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        'TimeList
        Dim convertTime As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting collection goes through the same three stages; with no target passed, each
        ' stage builds its own collection.
        convertData2 = V422toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        convertData1 = V30toV23.Admin.CWeeklyTimer.ConvertList(convertData2)
        convertTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(convertData1)

        Return convertTime

    End Function
    ''' <summary>
    ''' Convert LunchTime
    ''' </summary>
    ''' <param name="source">CLunchTime</param>
    ''' <param name="dest">CLunchTime</param>
    ''' <returns>CLunchTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'LunchTime
        Dim lunchTime As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time is converted on its own here, without the rest of the weekly timer.
        convertData2 = V422toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        convertData1 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(convertData2, Nothing)
        ' As in ConvertItem, a Nothing dest is replaced by a new V2.0 lunch time object before the
        ' final stage, and the caller sees it through the ByRef parameter.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        lunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(convertData1, dest)
        Return lunchTime

    End Function
    ''' <summary>
    ''' Convert OverTime
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>COverTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

        'OverTime
        Dim overTime As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        convertData2 = V422toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        convertData1 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(convertData2, Nothing)
        ' Same target creation for overtime; the returned value is whatever the V2.3 to V2.0
        ' overtime converter returns.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        overTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(convertData1, dest)
        Return overTime


    End Function


End Class

End Namespace
