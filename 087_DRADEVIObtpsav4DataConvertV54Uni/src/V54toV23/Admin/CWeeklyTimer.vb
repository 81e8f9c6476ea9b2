' Converts 5.4 weekly-timer settings, their setting lists, and the lunch-time and overtime parts
' to version 2.3 by way of version 3.0. The V54toV30 converter runs first and the v3 library's
' V30toV23 converter second, with a freshly created 3.0 intermediate each time. For single
' objects, a Nothing dest is replaced by a new 2.3 object before the second stage, so that stage
' always receives a target. Because dest is ByRef, the caller's variable holds that object
' afterwards.
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V54toV23.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V23.Device.AdminSetting.Permanent.CWeeklyTimer) As V23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim io As V30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' The target is created only after the first stage has finished, so the second stage
            ' always writes into an existing object.
            If (dest Is Nothing) Then
                dest = New V23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(io, dest)
        End Function

        ''' <summary>
        ''' Lists are passed through with no target, so the second stage builds the collection that
        ''' is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                 As V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim io As V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(io)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim io As V30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Prepares the target the same way as ConvertItem before the second stage.
            If (dest Is Nothing) Then
                dest = New V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(io, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V23.Device.AdminSetting.Permanent.Parameter.COverTime) As V23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim io As V30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Prepares the target the same way as ConvertItem before the second stage.
            If (dest Is Nothing) Then
                dest = New V23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(io, dest)
        End Function

    End Class

End Namespace
