' Converts V20 weekly timer settings to V53 form by chaining the V20-to-V23, V23-to-V30 and
' V30-to-V53 converters. Besides the whole timer, the same route is offered for its timer setting
' collection, lunch time and overtime parameters, so callers can convert a part without the whole
' object. Each method only composes the three steps and keeps no state.
Namespace V20toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Intermediate conversions start from Nothing; the caller's dest is handed only to the
        ''' last step, whose result is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            '90M
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(obj, dest)

        End Function

        ''' <summary>
        ''' Converts the collection of weekly timer settings; no destination is passed at any step,
        ''' so the returned collection is whatever the V30-to-V53 step creates.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '90M
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(obj)

        End Function

        ''' <summary>
        ''' Lunch time follows the ConvertItem pattern: Nothing for the V23 and V30 steps, dest only
        ''' for the V53 step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '90M
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(obj, dest)

        End Function

        ''' <summary>
        ''' Overtime is converted the same way; to change how any of these parameters is mapped,
        ''' edit the matching step converter, since nothing is transformed in this class itself.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            '90M 
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(obj, dest)

        End Function

    End Class
End Namespace
