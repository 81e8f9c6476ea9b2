' Converts v4.21 weekly timer settings, their setting collection, and the lunch-time and overtime
' parameters to v2.3 by running the V421toV30 converter and then the V30toV23 converter. Unlike
' the sibling wrappers, the single-object methods create an empty v2.3 destination when the caller
' passes Nothing, and then hand it to the final step.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V421toV23.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim returnValue As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
            v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Because dest is ByRef, the object created here also stays in the caller's variable. As a
        ' result, the V30toV23 step never receives Nothing as its destination.
        If IsNothing(dest) Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(returnValue, dest)
    End Function

    ''' <summary>
    ''' The list path takes no destination, so nothing is created here. The collection returned by
    ''' the V30toV23 step is the result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim returnValue As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(returnValue)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        Dim returnValue As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Same rule as ConvertItem: a Nothing dest becomes a new CLunchTime that the caller also
        ' receives.
        If IsNothing(dest) Then dest = New CLunchTime
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(returnValue, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        Dim returnValue As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
            v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' A Nothing dest is replaced with a new COverTime before the final step.
        If IsNothing(dest) Then dest = New COverTime
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(returnValue, dest)
    End Function

End Class
End Namespace
