' Converts V3.2 weekly-timer settings, their setting collection, and lunch-time and overtime
' parameters to V2.3. Each value goes V3.2 to V3.0 and then V3.0 to V2.3 through the
' DataConvertV42 converters. The three item-level functions create a destination when the caller
' passes Nothing, so the final step always gets an object. Because dest is ByRef, the caller's
' variable then refers to that new object. The collection conversion has no destination and simply
' chains the two steps.
Namespace V32toV23.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

        'V3.2->V3.0
        Dim swV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' The V3.0 conversion above runs first and does not depend on dest. The new object is made
        ' only for the final step, which therefore never receives Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(swV30, dest)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        'V3.2->V3.0
        Dim swSettingV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        ' There is no destination here, and the V2.3 collection from the second step is returned
        ' unchanged.
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(swSettingV30)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'V3.2->V3.0->V2.3
        Dim lltV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Follows the same rule as ConvertItem. A missing dest is replaced with a new V2.3
        ' CLunchTime, which the ByRef parameter hands back to the caller as well as passing it to
        ' the final step.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(lltV30, dest)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        'V3.2->V3.0->V2.3
        Dim ovtV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        If dest Is Nothing Then
            ' For example, if the caller passes a variable holding Nothing, that variable refers
            ' to the COverTime created here as soon as this line runs, before the final step is
            ' called.
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(ovtV30, dest)

    End Function

End Class
End Namespace
