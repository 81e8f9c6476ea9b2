' Carries v2.0 weekly timer data to the v4.0 model: the whole timer, its setting collection, and
' its lunch time and overtime parameters. Every method runs the same three-stage chain, v2.0 to
' v2.3, v2.3 to v3.0, v3.0 to v4.0, using the CWeeklyTimer converter of each stage. Intermediate
' stages are passed Nothing as destination, and only the final stage sees the caller's dest, whose
' result is returned. The order cannot change, since each stage accepts only the previous stage's
' type.
Namespace V20toV40.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' tmpV2 stays Nothing and is passed as the v2.3 destination; the converted v2.3 object
        ''' comes back as the return value, tmpV20toV22.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpV20 As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim tmpV2 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmpV20toV22 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(tmpV20, tmpV2)

            ' Despite its name, tmpV23 holds a v3.0 object, and it is likewise passed as Nothing.
            Dim tmpV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tmpV20toV22, tmpV23)

            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(tmpV30, dest)
            Return tmpV40
        End Function

        ''' <summary>
        ''' Converts the setting collection rather than a single timer; the inner call produces the
        ''' v2.3 collection, which is never kept in a variable.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(tmpV30)
            Return tmpV40
        End Function

        ''' <summary>
        ''' Lunch time has no converter class of its own; each stage exposes ConvertLunchTime on
        ''' CWeeklyTimer, and they are called here in the same order as in ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpV20 As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim tmpV2 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmpV20toV22 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpV20, tmpV2)

            Dim tmpV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpV20toV22, tmpV23)

            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(tmpV30, dest)
            Return tmpV40
        End Function

        ''' <summary>
        ''' The same chain is used for overtime, through ConvertOverTime on each stage's
        ''' CWeeklyTimer; dest is forwarded to the final stage only.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpV20 As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim tmpV2 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmpV20toV22 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpV20, tmpV2)

            Dim tmpV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpV20toV22, tmpV23)

            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(tmpV30, dest)
            Return tmpV40
        End Function

    End Class
End Namespace
