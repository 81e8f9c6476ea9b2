Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Namespace V32toV23.Admin
	Public Class CWeeklyTimer

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The 3.0 conversion runs before dest is checked, so if it throws, no new 2.3 object
            ' is created.
            Dim temp As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' A Nothing dest is replaced with an empty 2.3 weekly timer, so the final converter
            ' always receives an object to fill.
            If (dest Is Nothing) Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(temp, dest)
        End Function

        Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list conversion has no destination, and the 2.3 collection comes entirely from
            ' the 3.0→2.3 converter.
            Dim temp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(temp)
        End Function

        Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim temp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' Same allocation rule as the weekly timer: a new lunch time object is made only when
            ' dest is Nothing; otherwise the caller's object is passed on.
            If (dest Is Nothing) Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)
        End Function

        Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim temp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Overtime follows the same rule and creates an object only for a Nothing dest.
            If (dest Is Nothing) Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)
        End Function

    End Class

End Namespace
