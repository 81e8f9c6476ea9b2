' Converts v7.0 weekly timer, lunch time and overtime settings to the v2.0 model by going through
' the v3.0 and v2.3 models. Each item method runs V70toV30 and then V30toV23 with Nothing as the
' destination, creates the caller's dest if it is missing, and then lets V23toV20 fill it. The
' list method chains the three list converters with no destination.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V70toV20.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert CWeeklyTimer item
    ''' </summary>
    ''' <param name="source">The v7.0 CWeeklyTimer instance</param>
    ''' <param name="dest">The v2.0 CWeeklyTimer instance</param>
    ''' <returns>The v2.0 CWeeklyTimer instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Both upper stages get Nothing as their destination, so the caller's dest is not passed
        ' anywhere until the last stage.
        Dim oV230 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' Because dest is ByRef, an object created here also goes back to the caller's variable,
        ' and V23toV20 always receives a non-Nothing target.
        If dest Is Nothing Then
            dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return V23toV20.Admin.CWeeklyTimer.ConvertItem(oV230, _
                     dest)
    End Function

    ''' <summary>
    ''' Convert WeeklyTimerSettingCollection List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>source list</returns>
    ''' <remarks></remarks>
    Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists have no destination, so each stage's returned collection feeds the next.
        Return V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    ''' <summary>
    ''' Convert CLunchTime
    ''' </summary>
    ''' <param name="source">The v7.0 CLunchTime instance</param>
    ''' <param name="dest">The v2.0 CLunchTime instance</param>
    ''' <returns>The v2.0 CLunchTime instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertLunchTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same order as ConvertItem: V70toV30, then V30toV23, then a v2.0 target created if it is
        ' missing.
        Dim oV230 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            ' Assigning through the ByRef parameter lets a caller that passed Nothing read the new
            ' object afterwards, as well as from the return value.
            dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oV230, _
                     dest)
    End Function

    ''' <summary>
    ''' Convert COverTime
    ''' </summary>
    ''' <param name="source">The v7.0 COverTime instance</param>
    ''' <param name="dest">The v2.0 COverTime instance</param>
    ''' <returns>The v2.0 COverTime instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertOverTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime follows the same three steps as the timer and lunch-time conversions.
        Dim oV230 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            ' The object is created only when the caller passed Nothing; an existing dest is
            ' passed on as it is.
            dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oV230, _
                     dest)
    End Function

End Class
End Namespace
