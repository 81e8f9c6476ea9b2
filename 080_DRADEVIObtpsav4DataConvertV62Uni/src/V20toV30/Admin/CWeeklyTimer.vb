' Converts v2.0 weekly timer settings to v3.0, with each method chaining the V20toV23 converter
' into the V23toV30 converter for the same kind of object. The methods cover the whole timer
' object, its setting collection, and its lunch-time and overtime parameters. The methods are
' independent, and none relies on a shared field or on an earlier call.
Namespace V20toV30.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' The v2.3 intermediate is dropped after use; the returned v3.0 object and any assignment
        ''' to dest come from V23toV30.Admin.CWeeklyTimer.ConvertItem.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Passed by reference but never read afterwards; it only fills the first step's
            ' destination argument.
            Dim objV23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objV23Dest)
            Return V23toV30.Admin.CWeeklyTimer.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' No destination argument: the v3.0 collection is returned from the second step, with the
        ''' v2.3 collection passed between the two steps.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Return V23toV30.Admin.CWeeklyTimer.ConvertList(objV23)
        End Function

        ''' <summary>
        ''' Same two-step chain as ConvertItem, applied to the lunch-time parameter; dest goes only
        ''' to the v2.3-to-v3.0 step.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objV23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objV23Dest)
            Return V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest)
        End Function

        ''' <summary>
        ''' Overtime follows the same path; a separate intermediate of the v2.3 COverTime type keeps
        ''' each step's types matching its converter.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objV23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objV23Dest)
            Return V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest)
        End Function
    End Class
End Namespace
