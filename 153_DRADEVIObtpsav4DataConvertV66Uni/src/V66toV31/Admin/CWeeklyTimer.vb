' Converts a V66 weekly timer setting into the V31 form, field by field. ConvertItem is the entry
' point: it fills a V31 object that the caller passes in or that it creates, and hands the nested
' parts to ConvertList, ConvertLunchTime and ConvertOverTime. The three item converters share one
' pattern: create the destination only when Nothing is passed, write into it in place, and return
' the same reference. A caller can therefore either keep its existing object or use the return
' value.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V66toV31.Admin
    ''' <summary>
    ''' WeeklyTimer Konverter für V66 zu V3.x
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest from source and returns dest. Because dest is ByRef, a caller that passes
        ''' Nothing also receives the new object through the argument.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces whatever list dest held with a fresh collection, so
                ' settings already on dest never survive. An empty source simply yields an empty
                ' V31 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed ByRef and is also assigned the result. When it
                ' is Nothing the helper creates one; otherwise the existing object is overwritten
                ' in place and assigned back to itself. OverTime on the next line works the same
                ' way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; only FaxPrint and PcPrint are written onto the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V31 collection with one new setting per source entry, in the same order, so
        ''' index i in the result matches index i in the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ret As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            ret = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                item = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are written onto the sub-objects the new setting already
                    ' carries. Each time copies its enable flag, GMT direction, hour and minute
                    ' unchanged.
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
                ret.Add(item)
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times unchanged, reusing dest when one is
        ''' given.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
                ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password enable flag as they are; no value
        ''' is transformed.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
                ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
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
