' Converts v2.3 weekly-timer data to v3.2: the timer itself, its settings collection, and the
' lunch-time and over-time parameters. Every method chains two converters. It runs the V23toV30
' step, with Nothing as the destination for single items, and feeds that v3.0 result into the
' same-named V30toV32 method, whose return value is passed straight back. The steps must run in
' this order because the second step accepts only v3.0 objects.
#Region "<Imports>"
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports ObjV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
#End Region
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV40
#End Region

Namespace V23toV32.Admin
    Public Class CWeeklyTimer

#Region "Equipment setting information"

        ''' <summary>
        ''' dest goes only to the second step, and the first step always starts from Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(source As ObjV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As ObjV32.Device.AdminSetting.Permanent.CWeeklyTimer) As ObjV32.Device.AdminSetting.Permanent.CWeeklyTimer

            Return V30toV32.Admin.CWeeklyTimer.ConvertItem( _
                            V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' The settings collection is converted as a whole at each stage with no destination
        ''' argument, so the caller gets the v3.2 collection only through the return value.
        ''' </summary>
        Public Shared Function ConvertList(source As ObjV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As ObjV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return V30toV32.Admin.CWeeklyTimer.ConvertList( _
                       V23toV30.Admin.CWeeklyTimer.ConvertList(source))

        End Function

#End Region

#Region "LunchTime"
        ''' <summary>
        ''' This uses the same two-step chain for the lunch-time parameter, with dest passed only to
        ''' the V30toV32 step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As ObjV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As ObjV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As ObjV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime( _
                                V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

        End Function

#End Region
#Region "OverTime"
        ''' <summary>
        ''' The over-time parameter follows the same chain: the v3.0 intermediate is built from
        ''' Nothing, and dest is used only in the final step.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As ObjV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As ObjV32.Device.AdminSetting.Permanent.Parameter.COverTime) As ObjV32.Device.AdminSetting.Permanent.Parameter.COverTime

            Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime( _
                      V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

        End Function

#End Region

    End Class
End Namespace
