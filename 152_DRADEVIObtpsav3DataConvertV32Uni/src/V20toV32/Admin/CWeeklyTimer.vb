Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32.Admin
    ''' <summary>
    ''' Weekly timer converters. Each one chains v2.0 to v2.3 to v3.0 to v3.2, and the innermost
    ''' call runs first.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' v2.0 item class convert into v3.2 item class.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As v3_2.AdminSetting.Permanent.CWeeklyTimer) As v3_2.AdminSetting.Permanent.CWeeklyTimer
            ' Intermediate results get Nothing as destination, so the caller's dest is passed only
            ' to the v3.0-to-v3.2 step.
            Return V30toV32.Admin.CWeeklyTimer.ConvertItem( _
                V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                    V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Convert weekly timer setting from Unity data object v2.0 to v3.2.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v2Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
         As v3_2.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection is rebuilt at every step. The result is the object returned by the
            ' v3.0-to-v3.2 converter.
            Return V30toV32.Admin.CWeeklyTimer.ConvertList( _
                   V23toV30.Admin.CWeeklyTimer.ConvertList( _
                       V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' Convert LunchTime value of weekly timer setting from v2.0 to v3.2.
        ''' </summary>
        ''' <param name="source">Source data (v2.0)</param>
        ''' <param name="dest">Destination data (v3.2)</param>
        Public Shared Function ConvertLunchTime(ByVal source As v2Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v3_2.AdminSetting.Permanent.Parameter.CLunchTime) As v3_2.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time follows the same three-step chain, so a change in any single-step
            ' converter shows up here too.
            Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime( _
                               V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                               V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert OverTime value of weekly timer setting from v2.0 to v3.2.
        ''' </summary>
        ''' <param name="source">Source data (v2.0)</param>
        ''' <param name="dest">Destination data (v3.2)</param>
        Public Shared Function ConvertOverTime(ByVal source As v2Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As v3_2.AdminSetting.Permanent.Parameter.COverTime) As v3_2.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same pattern: only the final step receives dest.
            Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime( _
                               V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                               V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
