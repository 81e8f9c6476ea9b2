' Converts the weekly timer admin setting from the V511s data objects to the V53 data objects,
' field by field. ConvertItem is the entry point. It fills a destination that the caller passes
' in, or a new one, and hands the day entries to ConvertList and the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each ByRef-destination method creates its target only when
' it is Nothing, overwrites the fields from the source and returns that same object.
Imports KM = DRADEVIO.bt.psa.v4

Namespace V511stoV53.Admin
Public Class CWeeklyTimer

#Region "Function"

    Public Shared Function ConvertItem( _
                                      ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer _
                                      , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                      ) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, a newly created object also lands in the caller's variable, not
        ' only in the return value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches install a new collection, so any entries already on dest are dropped.
            ' An empty source gives an empty V53 collection, the same result ConvertList would
            ' give for zero items.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current dest.LunchTime is passed as the target. An existing instance is filled
            ' in place, and one is created only when it is Nothing. The result is assigned back
            ' either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into the object dest already holds; no new Permission is
            ' created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest

    End Function
    ''' <summary>
    ''' Builds a new V53 collection with one new setting per source entry, in source order. For
    ''' example, three source day entries give three V53 entries at positions 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList( _
                                   ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                   ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim oWeeklyTimerSettingCollection As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1

            Dim oWeeklyTimerSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With oWeeklyTimerSetting

                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' OnTime and OffTime are filled on the sub-objects the new setting already holds.
                ' Hour, minute and GMT direction are copied unchanged, with no time arithmetic.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With

            End With
            oWeeklyTimerSettingCollection.Add(oWeeklyTimerSetting)

        Next
        Return oWeeklyTimerSettingCollection
    End Function
    Public Shared Function ConvertLunchTime( _
                                      ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                      , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                      ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime( _
                                      ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime _
                                      , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                      ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as is, with no transformation, next to its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With
        Return dest
    End Function
#End Region

End Class

End Namespace
