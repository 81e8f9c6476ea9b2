' Converts weekly timer, lunch-time and overtime admin settings from the V5211 data objects into
' their V40 counterparts by copying each field by hand. ConvertList builds and returns a fresh
' collection. ConvertLunchTime and ConvertOverTime instead fill a destination the caller passes
' ByRef, creating it when it is Nothing, and return that same object. The caller's variable and
' the return value therefore refer to one instance. The three methods share no state and can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DO_40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace v5211toV40.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert List CWeeklyTimerSetting
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim collection As New Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' An empty source list makes the range 0 to -1, so the loop body never runs and an empty
        ' collection comes back. A Nothing list fails on Count before anything is built.
        For index = 0 To sourceList.Count - 1
            Dim destObj As New Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destObj
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' The on-time fields are written into the OnTime object already held by the new
                ' setting; no time object is assigned here. The same holds for OffTime below.
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With
            ' Items are added in source order, so index n of the result matches index n of the
            ' source.
            collection.Add(destObj)
        Next
        Return collection
    End Function

    ''' <summary>
    ''' Convert LunchTime
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DO_40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Because dest is ByRef, a new object created here also replaces the caller's Nothing
        ' variable, not just the return value.
        If dest Is Nothing Then
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If
        ' When an existing dest is passed in, only the fields set below are overwritten; any other
        ' members keep their earlier values.
        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert OverTime
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DO_40.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If
        ' Only the enable flag, password and password-enable flag are carried over into the
        ' destination.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
