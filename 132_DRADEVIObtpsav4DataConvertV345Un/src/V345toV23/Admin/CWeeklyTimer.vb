' Converts V345 weekly timer settings, timer setting lists, lunch times and overtime to V23 form
' via a V30 intermediate. Unlike the sibling converters, the single-object methods here create the
' V23 destination themselves when none is given. They do this before handing the destination to
' the V30toV23 stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V30 form is produced first with no target, so the source is read before dest is
            ' checked.
            Dim tmpTimerV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the object created here is also written into the caller's
            ' variable. A caller that passes Nothing therefore gets the new timer back both
            ' through dest and as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpTimerV30, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' List conversion takes no destination; the V30 list is built and passed straight to
            ' the V30toV23 converter.
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpLunchTimeV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same rule as ConvertItem: a missing destination is created here, so the V30toV23
            ' step receives an object and the caller's ByRef variable holds it.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpLunchTimeV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpOverTimeV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime follows the same pattern of creating the destination when Nothing is
            ' passed.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpOverTimeV30, dest)
        End Function
    End Class
End Namespace
