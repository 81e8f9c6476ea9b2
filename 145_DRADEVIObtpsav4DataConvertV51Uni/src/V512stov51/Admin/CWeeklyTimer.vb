' Copies an administrator weekly-timer setting from the 5.1.2s data model into the 5.1 model,
' field by field. ConvertItem is the entry point. It fills the top-level object, builds a new
' day-setting collection through ConvertList, and passes the lunch-time and overtime sub-objects
' to ConvertLunchTime and ConvertOverTime. Each method that takes a ByRef destination creates it
' when it is Nothing; otherwise it overwrites that object's fields in place, so the caller's
' object is reused. The source object and every nested object in it must be non-null, because each
' is read without a check.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stov51.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' The object stored in dest is also the return value, so callers can use either the result
        ''' or the updated ByRef variable. Passing Nothing yields a fresh instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V51.Device.AdminSetting.Permanent.CWeeklyTimer) As V51.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New V51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a brand-new collection, so any entries already in dest are
                ' replaced rather than merged with the source's entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing nested object is passed ByRef, so it is filled in place when it is
                ' present. VB copies a ByRef property argument back after the call, and the
                ' returned reference is assigned as well.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into rather than replaced, so dest.Permission must already
                ' be non-null.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intCount As Integer = 0
            Dim newList As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim newItem As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' One new 5.1 setting is built per source entry, in index order, so the count and
            ' order match the source. An empty source gives an empty collection because the loop
            ' runs from 0 to -1.
            For intCount = 0 To sourceList.Count - 1
                newItem = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newItem
                    .IsEnable = sourceList.Item(intCount).IsEnable
                    .Week = sourceList.Item(intCount).Week

                    ' OnTime and OffTime are filled in place on the newly constructed setting, so
                    ' they must already exist once it is created.
                    With .OnTime
                        .Enable = sourceList.Item(intCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OnTime.Hour
                        .Minute = sourceList.Item(intCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(intCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OffTime.Hour
                        .Minute = sourceList.Item(intCount).OffTime.Minute
                    End With
                End With
                newList.Add(newItem)
            Next

            Return newList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New V51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.COverTime) As V51.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V51.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function
    End Class
End Namespace
