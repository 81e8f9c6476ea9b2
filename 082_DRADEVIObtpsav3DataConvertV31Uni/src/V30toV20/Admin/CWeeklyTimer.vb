' Converts weekly timer settings from v3.0 to v2.0 through an intermediate v2.3 object, covering
' lunch time, overtime and the timer setting list. For single objects, a Nothing destination is
' replaced here with a new v2.0 object before the v2.3-to-v2.0 step runs, so the caller's ByRef
' variable ends up holding that object. The list conversion has no destination and returns
' whatever the second step builds.
Imports DRADEVIO.bt.psa.v2
Imports DBv20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DBv23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DBv30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DBv31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device

Namespace V30toV20.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DBv30Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DBv20Device.AdminSetting.Permanent.CWeeklyTimer) As DBv20Device.AdminSetting.Permanent.CWeeklyTimer
            Dim dest23 As DBv23Device.AdminSetting.Permanent.CWeeklyTimer
            ' The v2.3 conversion runs before dest is checked, so if this first step throws, the
            ' caller's dest is left untouched.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' For example, a caller passing Nothing has a new v2.0 CWeeklyTimer assigned to its
            ' own variable here, and that object is what the second step receives. An existing
            ' object is passed on as is.
            If dest Is Nothing Then
                dest = New DBv20Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(dest23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DBv30Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DBv20Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest23 As DBv23Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no destination argument and no Nothing check here, so the result collection
            ' is whatever the v2.3-to-v2.0 ConvertList returns.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(dest23)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DBv30Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DBv20Device.AdminSetting.Permanent.Parameter.CLunchTime) As DBv20Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim dest23 As DBv23Device.AdminSetting.Permanent.Parameter.CLunchTime
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' As in ConvertItem, a Nothing dest is replaced with a new v2.0 CLunchTime, and the
            ' caller sees it through ByRef.
            If dest Is Nothing Then
                dest = New DBv20Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(dest23, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DBv30Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DBv20Device.AdminSetting.Permanent.Parameter.COverTime) As DBv20Device.AdminSetting.Permanent.Parameter.COverTime
            Dim dest23 As DBv23Device.AdminSetting.Permanent.Parameter.COverTime
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Likewise, a caller's Nothing dest becomes a new v2.0 COverTime before the final
            ' step.
            If dest Is Nothing Then
                dest = New DBv20Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(dest23, dest)
        End Function

    End Class
End Namespace
