' Downgrades V3.0 weekly timer settings, lunch time and overtime parameters, and timer setting
' lists to V2.0 through a V2.3 intermediate. The item methods hold the V2.3 result in a local and
' allocate the V2.0 destination when the caller passed Nothing. Only then do they call the
' V23toV20 stage. Because dest is ByRef, a newly allocated object is also written back to the
' caller's variable. The list method skips the allocation step.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V30toV20.Admin
Public Class CWeeklyTimer
#Region "Convert 23 to 20"
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V2.3 conversion runs before dest is touched, so if it throws, the caller's dest is
        ' left exactly as passed.
        Dim a As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Allocating here means the V2.0 stage never receives Nothing as its destination. Since
        ' dest is ByRef, the caller's variable now holds this new object as well.
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(a, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' There is no destination or allocation step here; the list result is whatever the V2.0
        ' stage returns.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim a As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Same pattern as ConvertItem: a Nothing dest is replaced with a new V2.0 lunch time
        ' object, which is also visible to the caller through ByRef.
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(a, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim a As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' A Nothing dest becomes a new V2.0 overtime object here, before the V2.0 stage fills it.
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(a, dest)
    End Function

#End Region

End Class
End Namespace
