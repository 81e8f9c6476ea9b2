' Converts weekly-timer settings from v2.0 to v3.2, covering the timer item, its setting list,
' lunch time and overtime. Each method chains the same-named v2.0-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v3.2 converters. A change to how a field maps therefore belongs in the relevant step
' rather than here. The methods are shared and stateless.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Admin
    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The two inner steps are given Nothing as their target, leaving only the last step to
            ' use the caller's dest.
            ConvertItem = V30toV32.Admin.CWeeklyTimer.ConvertItem( _
            V23toV30.Admin.CWeeklyTimer.ConvertItem(V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' There is no target parameter: the list returned by each step is passed straight into
            ' the next, and the v3.2 list comes back to the caller.
            ConvertList = V30toV32.Admin.CWeeklyTimer.ConvertList( _
                V23toV30.Admin.CWeeklyTimer.ConvertList( _
                    V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                 ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same three-step chain as the timer item, with only the final
            ' step given dest.
            ConvertLunchTime = V30toV32.Admin.CWeeklyTimer.ConvertLunchTime( _
                    V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime uses the identical chain, so a v2.0 overtime value reaches v3.2 only after
            ' passing through both v2.3 and v3.0 forms.
            ConvertOverTime = V30toV32.Admin.CWeeklyTimer.ConvertOverTime( _
                V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function



     End Class
End Namespace
