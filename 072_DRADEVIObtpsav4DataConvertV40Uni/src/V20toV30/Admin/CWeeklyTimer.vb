' Converts weekly timer settings from the 2.0 object model to 3.0, always through the 2.3 model.
' The V20toV23 converter runs first, and its output feeds the V23toV30 converter in the v4
' conversion library. The class covers the timer setting itself, its collection of per-timer
' settings, and the lunch-time and overtime parameters. Each has one function that does nothing
' besides chaining the two stages, so changing how a field maps means editing those converters,
' not this class.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.Admin

Namespace V20toV30.Admin
    ''' <summary>
    ''' 週間タイマー設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim sourceTemp As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim destTempOther As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destTemp As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destTempOtherA As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' destTempOtherA is Nothing, so the 2.0-to-2.3 step fills no existing object, and its
            ' return value is the only 2.3 timer used. dest is passed on only to the second step.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(sourceTemp, destTempOtherA)
            ' The function returns what the second step returns; whether dest is also updated
            ' depends on that step.
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(destTemp, dest)
            Return destTempOther
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollection Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tempInstance As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim returnInstance As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole 2.0 collection becomes a new 2.3 collection, which is then converted as a
            ' unit; no destination collection is involved, so the 3.0 collection is the one the
            ' second step returns.
            tempInstance = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            returnInstance = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(tempInstance)
            Return returnInstance
        End Function

        ''' <summary>
        ''' CLunchTime Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                    ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim sourceTemp As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim destTempOther As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destTemp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destTempOtherA As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time follows the same route as the timer: the first step starts from a Nothing
            ' 2.3 target, then the second step receives the caller's dest.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(destTemp, dest)
            Return destTempOther
        End Function

        ''' <summary>
        ''' COverTime Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                    ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim sourceTemp As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim destTempOther As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destTemp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destTempOtherA As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime uses its own pair of stage functions, ConvertOverTime in each converter, so
            ' its mapping is kept separate from lunch time's.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(destTemp, dest)
            Return destTempOther
        End Function
    End Class
End Namespace
