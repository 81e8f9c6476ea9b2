' Copies the weekly timer admin settings from the V53 object model into the V69 one, field by
' field. ConvertItem is the entry point. It fills a destination timer, replaces its setting list
' through ConvertList, and passes its existing LunchTime and OverTime objects to ConvertLunchTime
' and ConvertOverTime, which fill them in place or create them when absent. Each converter takes
' dest ByRef, creates it when it is Nothing, and returns that same object, so callers can use
' either the argument or the return value.
Namespace V53toV69.Admin
Public Class CWeeklyTimer

#Region "Functions"
    ''' <summary>
    ''' Source must not be Nothing, and neither may its WeeklyTimerSettingList, LunchTime, OverTime
    ''' or Permission, because each is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a fresh collection, so any settings already in dest's list
            ' are discarded, not merged. An empty source list gives an empty destination list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Because the property is passed ByRef, the helper can create a LunchTime when dest
            ' has none, and Visual Basic writes that object back to the property. The returned
            ' object is then assigned to the same property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written in place and never created here, so dest.Permission must
            ' already exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V69 collection with one new setting per source entry, in the same order. For
    ''' example, three source entries give three settings at indexes 0 to 2. The OnTime and OffTime
    ''' of each new setting are written in place, so they must exist once the setting is
    ''' constructed.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        Dim setting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For idx = 0 To sourceList.Count - 1
            setting = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With setting
                .IsEnable = sourceList.Item(idx).IsEnable
                .Week = sourceList.Item(idx).Week
                With .OnTime
                    .Enable = sourceList.Item(idx).OnTime.Enable
                    .GmtDirection = sourceList.Item(idx).OnTime.GmtDirection
                    .Hour = sourceList.Item(idx).OnTime.Hour
                    .Minute = sourceList.Item(idx).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(idx).OffTime.Enable
                    .GmtDirection = sourceList.Item(idx).OffTime.GmtDirection
                    .Hour = sourceList.Item(idx).OffTime.Hour
                    .Minute = sourceList.Item(idx).OffTime.Minute
                End With
            End With
            destList.Add(setting)
        Next idx
        Return destList
    End Function

    ''' <summary>
    ''' Copies the enable flag and both time points. OnTime and OffTime on dest must already exist,
    ''' since they are filled in place rather than created.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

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
    ''' Copies the enable flag, the password and the password flag exactly as they are, with no
    ''' conversion or check.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
