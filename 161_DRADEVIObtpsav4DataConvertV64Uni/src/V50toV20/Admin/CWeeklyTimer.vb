' Converts weekly timer settings, their schedule list, lunch time and overtime entries from V50
' down to V20. Each one goes through the V50-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
' Every intermediate object is created by its own converter, since Nothing is passed as each
' intermediate destination.
Namespace V50toV20.Admin
Public Class CWeeklyTimer

    ' 新旧データモデルは全く異なる為、単体変換にて変換する
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A missing dest is created before the last step, so the V23-to-V20 converter always
        ' receives an object to fill. Because dest is ByRef, the caller's variable then holds that
        ' new object.
        Dim v23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        v23Item = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Item, dest)
    End Function

    ''' <summary>
    ''' The schedule list goes through the same chain with no destination. The result is whatever
    ''' list the V23-to-V20 converter returns.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23List)
    End Function

    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Follows the ConvertItem pattern: fresh intermediates, and dest created when missing
        ' before the final fill.
        Dim v23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        v23Item = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Item, dest)
    End Function

    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Follows the same pattern for overtime. Creating dest below means a Nothing argument
        ' never reaches the final converter.
        v23Item = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Item, dest)
    End Function

End Class
End Namespace
