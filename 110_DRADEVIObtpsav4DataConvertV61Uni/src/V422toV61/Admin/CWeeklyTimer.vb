' Converts the weekly timer admin settings from the V422 data objects into their V61 counterparts
' by copying fields one by one. ConvertItem is the entry point: it copies the top-level flags,
' then hands the schedule list to ConvertList and the lunch and overtime parts to ConvertLunchTime
' and ConvertOverTime. The item, lunch and overtime converters take a ByRef dest: they fill an
' existing object when one is passed and create one only when dest is Nothing. ConvertList always
' builds a new collection.
Imports v4V422Obj = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v4V61Obj = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V422toV61.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Every part of source is read without a Nothing check, so source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission must all be set or a
        ''' NullReferenceException is thrown.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4V422Obj.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4V61Obj.Device.AdminSetting.Permanent.CWeeklyTimer) As v4V61Obj.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a caller that passes a Nothing variable gets the new object
            ' written back into that variable as well as returned.
            If dest Is Nothing Then dest = New v4V61Obj.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest

                .IsEnable = source.IsEnable
                ' An empty source list gets a new empty collection, and ConvertList would give the
                ' same result, so either branch leaves dest holding a fresh collection rather than
                ' the one it had before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4V61Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The dest's current LunchTime is passed in so it is filled in place when present;
                ' assigning the return value keeps the member set even when a new object had to be
                ' created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced: the two print flags are written into the Permission
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Weekly Timer 情報を変換する
        ''' </summary>
        ''' <param name="sourceList">変換元 Weekly Timer 情報</param>
        ''' <returns>変換後 Weekly Timer 情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As v4V422Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4V61Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            ' Always a new collection with one entry per source entry in the same index order; for
            ' example, seven source entries give seven entries, with Week copied from entries 0 to
            ' 6.
            Dim destList As New v4V61Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim destObj As New v4V61Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With destObj
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are filled in the objects the new setting already holds
                    ' rather than being replaced.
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

                destList.Add(destObj)

            Next i

            Return (destList)

        End Function

        ''' <summary>
        ''' Weekly Timer 昼休み情報を変換する
        ''' </summary>
        ''' <param name="source">変換元 Weekly Timer 情報</param>
        ''' <returns>変換後 Weekly Timer 情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As v4V422Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4V61Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4V61Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The same ByRef reuse rule as ConvertItem applies: an existing lunch-time object is
            ' overwritten field by field, and only Nothing yields a new one.
            If dest Is Nothing Then dest = New v4V61Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Weekly Timer 残業設定を変換する
        ''' </summary>
        ''' <param name="source">変換元 Weekly Timer 残業設定情報</param>
        ''' <returns>変換 Weekly Timer 残業設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As v4V422Obj.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4V61Obj.Device.AdminSetting.Permanent.Parameter.COverTime) As v4V61Obj.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New v4V61Obj.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, with its enable flag carried alongside.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
