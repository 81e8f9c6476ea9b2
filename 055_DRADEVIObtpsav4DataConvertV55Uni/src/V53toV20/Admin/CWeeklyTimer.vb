' Converts weekly-timer administrator settings, including the lunch-time and overtime parameters
' and the timer-setting collection, from the V53 data objects to the V20 ones by chaining three
' existing converters: V53 to V30 and V30 to V23 (both from the V55 convert library), then V23 to
' V20. Each method is shared and keeps no state, and the intermediate V30 and V23 objects live
' only inside one call. The single-object methods make sure a V20 destination exists before the
' last hop, and because dest is ByRef the caller's variable ends up holding that object.
Namespace V53toV20.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Theo Administrator WeeklyTiemr
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim s As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The V30 intermediate starts as Nothing, so the first stage gets no object to fill
            ' and the code relies on the object that stage returns.
            Dim d As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            d = v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(s, d)
            Dim d2 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(d, d2)
            ' Only the final hop writes into dest, so creating it here when the caller passed
            ' Nothing gives the V23toV20 converter a target, and the ByRef parameter hands the new
            ' object back to the caller as well.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(d2, dest)
        End Function
        ''' <summary>
        ''' Theo Administrator WeeklyTiemr
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim d As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            ' The inner call turns the V53 collection into a V30 one and the outer call turns that
            ' into V23; unlike ConvertItem, no destination is supplied, so each stage's result
            ' comes only from its return value.
            d = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(d)
        End Function
        ''' <summary>
        ''' Theo Administrator WeeklyTiemr
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim s As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim d As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            d = v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(s, d)
            Dim d2 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(d, d2)
            ' Same pattern as in ConvertItem: a missing lunch-time destination is created here, so
            ' the V23toV20 stage is never handed Nothing.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(d2, dest)
        End Function
        ''' <summary>
        ''' Theo Administrator WeeklyTiemr
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim s As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim d As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            d = v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(s, d)
            Dim d2 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(d, d2)
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(d2, dest)
        End Function
    End Class
End Namespace
