' Converts weekly timer, lunch time and overtime settings from V52 to V23 in two hops through the
' V30 model. Each item method first builds a V30 intermediate. It then makes sure a V23
' destination exists before handing both to the matching V30-to-V23 method. ConvertList chains the
' two collection converters and has no destination to prepare.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V30 destination is left as Nothing, so the intermediate comes entirely from the
        ' V52-to-V30 converter and the caller's dest plays no part in this step.
        Dim pV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Because dest is ByRef, a newly created timer is also visible to the caller afterwards.
        ' The V30-to-V23 step here therefore always receives a non-null destination, unlike
        ' CIPFiltering.ConvertItem, which forwards dest as given.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(pV30, dest)
    End Function

    ''' <summary>
    ''' The result comes wholly from the V30-to-V23 list converter; there is no caller-supplied
    ''' collection to fill.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim pV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' The same pattern as ConvertItem: a caller passing Nothing gets the new lunch time object
        ' back both through dest and as the return value.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(pV30, dest)
    End Function
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim pV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Overtime follows the same rule; dest is created here when absent, so the second
        ' converter never sees Nothing.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(pV30, dest)
    End Function

End Class
End Namespace
