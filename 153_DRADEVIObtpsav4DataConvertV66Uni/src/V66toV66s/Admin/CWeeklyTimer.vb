' Copies a weekly timer admin setting from the V66 data model into the V66s model. ConvertItem
' fills the destination, or creates one when none is given. It builds the schedule list with
' ConvertList and hands the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Each
' converter takes its destination ByRef, reuses an existing object when one is passed in, and
' returns the same object it filled, so callers can use either the argument or the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common


Namespace V66toV66s.Admin
Public Class CWeeklyTimer


#Region "Method"
    ''' <summary>
    ''' When dest is Nothing a new object is created and also stored into the caller's variable
    ''' through ByRef. Source and its nested parts (list, lunch, overtime, permission) are read
    ''' without null checks.
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty collection, which is what ConvertList would
            ' also produce, since its loop from 0 to -1 never runs. In both branches any list
            ' already on dest is replaced rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed in, so an existing object is updated
            ' in place. If it is Nothing, ConvertLunchTime creates one, and assigning the return
            ' value keeps it on dest either way.
            .LunchTime = ConvertLunchTime( _
                                           source.LunchTime, _
                                           .LunchTime _
                                          )

            .OverTime = ConvertOverTime( _
                             source.OverTime, _
                             .OverTime _
                            )

            ' Permission is written in place and never created here, so the destination must
            ' already hold a Permission object. Only FaxPrint and PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Always builds a new collection with one new item per source entry, in index order. For
    ''' example, three source entries give three items at positions 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To sourceList.Count - 1
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' OnTime and OffTime are filled in place on the new item, so its constructor must
                ' supply them. GmtDirection, Hour and Minute are copied without any range check.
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
            destList.Add(item)
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Same reuse-or-create pattern as ConvertItem. The enable flag and both on and off times are
    ''' copied field for field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the password and the password flag unchanged. The password value is
    ''' passed through as-is.
    ''' </summary>
    Public Shared Function ConvertOverTime(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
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
