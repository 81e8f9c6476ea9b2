' Converts V30 weekly timer settings, including the lunch and overtime parameters, down to V20 by
' way of V23. Each item method first builds a V23 intermediate with the V30toV23 converter. It
' then makes sure the caller's V20 target exists before passing both to the V23toV20 converter.
' The list method has no target and simply chains the two converters.
Imports V30toV23 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' The intermediate is built before dest is checked, so if that first conversion throws,
        ''' the caller's dest is left untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V20.Device.AdminSetting.Permanent.CWeeklyTimer) As V20.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim oTimer As V23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, a caller that passes Nothing gets its own variable set to the
            ' new empty V20 timer. The V23toV20 step always receives a non-null target.
            If dest Is Nothing Then
                dest = New V20.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertItem(oTimer, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function
        ''' <summary>
        ''' This follows the same pattern as ConvertItem: convert to V23 first, then create the V20
        ''' lunch time if dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V20.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V20.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim oLunchTime As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then
                dest = New V20.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oLunchTime, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V20.Device.AdminSetting.Permanent.Parameter.COverTime) As V20.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim oOverTime As V23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New V20.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oOverTime, dest)
        End Function
    End Class
End Namespace
