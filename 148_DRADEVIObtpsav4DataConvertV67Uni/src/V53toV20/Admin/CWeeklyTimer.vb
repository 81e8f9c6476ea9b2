' Converts weekly timer settings, and their lunch time and overtime parts, from V53 to V20 by
' chaining the V53-to-V30, V30-to-V23 and V23-to-V20 converters. Intermediate objects are created
' fresh at each step. The single-object methods here create the V20 destination themselves when
' the caller passes Nothing, so the last step always receives an existing object to fill.
Namespace V53toV20.Admin
Public Class CWeeklyTimer
#Region "API"
    ''' <summary>
    ''' Because dest is ByRef, a newly created timer also reaches the caller's variable, not only
    ''' the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim midSource As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        Dim midDest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(midSource, Nothing)

        ' Created only after both intermediate steps, so an exception thrown there leaves the
        ' caller's dest unassigned.
        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(midDest, dest)
    End Function

    ''' <summary>
    ''' The list conversion takes no destination argument; each step builds a new collection from
    ''' the previous one.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim midList As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(midList)
    End Function

    ''' <summary>
    ''' Lunch time follows the same pattern as ConvertItem, including creating dest when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim midSource As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        Dim midDest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(midSource, Nothing)

        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(midDest, dest)
    End Function

    ''' <summary>
    ''' Overtime follows the same pattern; the V20 object is filled by the V23-to-V20 converter, not
    ''' in this method.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim midSource As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        Dim midDest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(midSource, Nothing)

        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(midDest, dest)
    End Function

#End Region

End Class
End Namespace
