Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V65toV23.Admin
''' <summary>
''' Weekly timer data reaches V23 through V30. Each method creates a missing V23 target before the
''' second step.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' copy new version weekly timer to old version object
    ''' </summary>
    ''' <param name="source">new content</param>
    ''' <param name="dest">old content</param>
    ''' <returns>old content</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V30 conversion is done before dest is checked, so the check has no effect on the
        ' intermediate.
        Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V65toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Creating dest here means the second step always receives an object, and the caller's
        ' ByRef variable holds that same object.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertItem(destV30, dest)
    End Function

    ''' <summary>
    ''' copy new version weekly timer collection to old version object
    ''' </summary>
    ''' <param name="sourceList">new content</param>
    ''' <returns>old content</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection is converted in two steps without a target, and the V23 result comes
        ' entirely from the second step.
        Dim destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V65toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return V30toV23.Admin.CWeeklyTimer.ConvertList(destV30)
    End Function

    ''' <summary>
    ''' copy new version lunch time to old version object
    ''' </summary>
    ''' <param name="source">new content</param>
    ''' <param name="dest">old content</param>
    ''' <returns>old content</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V65toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Same rule as ConvertItem: a missing lunch time target is created so that the caller's
        ' variable holds the result.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(destV30, dest)
    End Function

    ''' <summary>
    ''' copy new version over time list to old version object
    ''' </summary>
    ''' <param name="source">new content</param>
    ''' <param name="dest">old content</param>
    ''' <returns>old content</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim destV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V65toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Same rule for the over time target.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(destV30, dest)
    End Function

End Class
End Namespace
