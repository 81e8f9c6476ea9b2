' Converts weekly timer administration settings from V32 to V23 via the V32toV30 and V30toV23
' converters of DataConvertV422. It covers the timer object, its setting collection, and the
' lunch-time and overtime parameters. The three item methods differ from the other converters by
' creating the V23 destination themselves when the caller passes Nothing, before the final hop
' runs. No state is shared between the methods.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject


Namespace V32toV23.Admin
Public Class CWeeklyTimer
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                             ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
                                             ) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer


        Dim v30WeeklyTimer As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                           v4.DataConvertV422.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

        ' Because dest is ByRef, allocating here replaces a Nothing in the caller's variable. The
        ' caller's variable then refers to the object handed to the final step.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30WeeklyTimer, dest)
    End Function

    ''' <summary>
    ''' Collection conversion takes no destination. The V30 collection from the first hop is the
    ''' only input to the V30toV23 ConvertList, whose result is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                     As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim v30WeeklyTimerSetting As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
             v4.DataConvertV422.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30WeeklyTimerSetting)
    End Function

    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                             ) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim v30LunchTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                           v4.DataConvertV422.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        ' Follows the same allocation rule as ConvertItem: a Nothing dest is replaced by a new V23
        ' lunch-time object before the second hop.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30LunchTime, dest)
    End Function

    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                                             ) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim v30OverTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                           v4.DataConvertV422.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        ' Overtime follows the same pattern. The V30 intermediate is still created with Nothing as
        ' its destination, so only this V23 object is shared with the caller.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30OverTime, dest)
    End Function


End Class
End Namespace
