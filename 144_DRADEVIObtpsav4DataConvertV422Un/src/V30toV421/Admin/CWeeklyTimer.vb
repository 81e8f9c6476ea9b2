' Converts a V30 weekly timer setting into its V421 counterpart. ConvertItem fills a caller's
' destination, creating it when Nothing. It hands the day list to ConvertList, and the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime. For those two it passes the
' destination's current sub-objects, so they are filled in place when present. The permission
' flags are copied directly onto the destination's existing Permission object.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421


Namespace V30toV421.Admin
Public Class CWeeklyTimer
#Region "Merge Object"
    ''' <summary>
    ''' dest is ByRef, so a newly created object reaches the caller as well as being returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V421.Device.AdminSetting.Permanent.CWeeklyTimer) As V421.Device.AdminSetting.Permanent.CWeeklyTimer
        If (dest Is Nothing) Then
            dest = New V421.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches replace the destination's list rather than adding to it, so entries
            ' already in dest are dropped. An empty source yields a fresh empty V421 collection.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
			' Assigning the result keeps any sub-object created inside the call when .LunchTime or
			' .OverTime was Nothing.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds a new collection with one V421 setting per source entry, in the same order; for
    ''' example, three source days give three settings at indexes 0 to 2. IsEnable and Week are
    ''' copied as they are, and so are Enable, GmtDirection, Hour and Minute of both the on and off
    ''' times.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intCnt As Integer = 0
        Dim destList As New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For intCnt = 0 To sourceList.Count - 1
            Dim dest As New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList(intCnt).IsEnable
                .Week = sourceList(intCnt).Week
                With .OnTime
                    .Enable = sourceList(intCnt).OnTime.Enable
                    .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                    .Hour = sourceList(intCnt).OnTime.Hour
                    .Minute = sourceList(intCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intCnt).OffTime.Enable
                    .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                    .Hour = sourceList(intCnt).OffTime.Hour
                    .Minute = sourceList(intCnt).OffTime.Minute
                End With
            End With
            destList.Add(dest)
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Fills the given lunch time object, or a new one when it is Nothing, copying the enable flag
    ''' and the on and off times field by field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New V421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
	''' Copies the overtime enable flag, the password and the password flag into the given object,
	''' creating it when it is Nothing.
	''' </summary>
	Public Shared Function ConvertOverTime(ByVal source As V30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.COverTime) As V421.Device.AdminSetting.Permanent.Parameter.COverTime
		If (dest Is Nothing) Then
			dest = New V421.Device.AdminSetting.Permanent.Parameter.COverTime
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
