' Converts v7.2 permanent-setting weekly timer data, its setting list, and its lunch time and
' overtime parameters to v2.0. Each item method runs the V72toV30 and V30toV23 stages first, then
' makes sure the caller's v2.0 destination exists before the V23toV20 stage receives it. Because
' dest is passed ByRef, a caller who passes Nothing gets the newly created object back in its own
' variable as well as in the return value. ConvertList chains the three list converters with no
' destination object.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter

Namespace V72toV20.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' These intermediates start as Nothing and serve only as destination arguments for the
        ' first two stages.
        Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The v2.3 intermediate is computed before dest is touched, so an exception in the early
        ' stages leaves the caller's variable unchanged.
        Dim source23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DataConvertV72.UnityToUnity.V72toV30.Admin.CWeeklyTimer.ConvertItem(source, source30), dest23)
        ' Creating the v2.0 object here means the final stage is not handed Nothing for its
        ' destination; an existing dest is reused, not replaced.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(source23, dest)
    End Function

    ''' <summary>
    ''' Lists go through the same three stages as items, with each stage's returned list becoming
    ''' the next stage's input.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV72.UnityToUnity.V72toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    ''' <summary>
    ''' Lunch time follows the same pattern as ConvertItem: two stages, create dest if it is
    ''' missing, then the final stage.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim source23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV72.UnityToUnity.V72toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, source30), dest23)
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(source23, dest)
    End Function

    ''' <summary>
    ''' Overtime parameters follow the identical sequence, so the three item methods should be kept
    ''' in step if the stage chain changes.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim source23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV72.UnityToUnity.V72toV30.Admin.CWeeklyTimer.ConvertOverTime(source, source30), dest23)
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(source23, dest)
    End Function
End Class
End Namespace
