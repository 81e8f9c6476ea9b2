' Converts the weekly timer settings and their parts (the timer collection, lunch time and
' overtime) from V23 to V32 data objects. Each method runs the matching V23-to-V30 converter first
' and feeds its V30 result straight into the V30-to-V32 converter of the same name, so the V30
' objects never leave the method. The order is fixed because the second stage accepts only V30
' types.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The caller's dest reaches only the second stage. The first stage is given a local
        ''' Nothing V30 destination, so no V30 object is reused between calls.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim tmp23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim ret32 As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim obj30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objTmp30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The full namespace path is needed because both stage converters are also named
            ' CWeeklyTimer, and a bare CWeeklyTimer here would name this class itself.
            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' Unlike the single-object methods, the collection path takes no destination and returns
        ''' the V32 collection produced by the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim ret32 As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(obj30)

            Return ret32
        End Function

        ''' <summary>
        ''' Lunch time and overtime are parameter objects converted through the stage converters'
        ''' own ConvertLunchTime and ConvertOverTime members. They use the same Nothing-then-dest
        ''' handling as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim tmp23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim ret32 As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim obj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objTmp30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' Returns the second stage's result, which is not necessarily the object passed in as
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim tmp23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim ret32 As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim obj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objTmp30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(obj30, dest)

            Return ret32
        End Function

    End Class

End Namespace
