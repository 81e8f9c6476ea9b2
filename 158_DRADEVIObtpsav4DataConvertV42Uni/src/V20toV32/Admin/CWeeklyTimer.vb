' Converts weekly timer settings from the v2.0 model to v3.2: the whole timer item, its setting
' collection, and the lunch-time and overtime parameters. Each method nests three stage converters
' (2.0 to 2.3, 2.3 to 3.0, 3.0 to 3.2), runs them innermost first, and returns the last stage's
' result. Intermediate stages are given Nothing as destination, so only the final stage sees the
' caller's dest.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace V20toV32.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' This method takes its 3.0 to 3.2 step from the V3.DataConvertV32 converter set,
            ' while the other methods in this class use V4.DataConvertV42 for that step. A change
            ' to one set's weekly timer item conversion therefore does not affect the other here.
            Return V3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                                 V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection passes through all three stages with no destination. The
            ' returned collection is the one the last stage produces.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList( _
                           V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                                   V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same chain as ConvertItem, applied to the lunch-time parameter alone.
            ' The caller's dest reaches only the 3.0 to 3.2 call.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                                 V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same pattern. The intermediate 2.3 and 3.0 overtime objects
            ' exist only inside this expression and are never returned.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                                 V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
