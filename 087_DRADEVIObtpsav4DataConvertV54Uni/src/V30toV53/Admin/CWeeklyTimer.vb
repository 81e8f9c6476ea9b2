' Converts weekly timer settings from v3 to v4. ConvertItem copies the top-level flag and rebuilds
' the per-day settings list through ConvertList. It then fills lunch time and overtime through
' ConvertLunchTime and ConvertOverTime, and finally copies the print permissions. The helpers that
' take dest ByRef create the target when it is Nothing, otherwise fill the object they are given,
' and return it in both cases.
Option Strict On
Option Explicit On

Namespace V30toV53.Admin


    Public Class CWeeklyTimer

#Region " Public Function "

        Public Shared Function ConvertItem(ByVal source As _
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
             As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                '=========作成元データが作られていないため回避措置>>>>>>>>>>>>>>>>>>>>>
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list yields a new empty collection without calling
                    ' ConvertList; on both branches the destination's previous list is replaced,
                    ' not merged.
                    .WeeklyTimerSettingList = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '=========<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' As with lunch time just above, the existing OverTime object is passed in, so it
                ' is filled in place when present, and the result is assigned back.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' 権限設定
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Produces one new v4 setting per source entry, in the same order and count, inside a
        ''' newly created collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList _
            As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iCnt As Integer = 0
            Dim destList _
                As New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' With an empty list the upper bound is -1, so the loop body never runs and an empty
            ' collection is returned.
            For iCnt = 0 To sourceList.Count - 1
                ' A fresh object on each pass keeps the entries from sharing one instance that the
                ' next pass would overwrite.
                dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList(iCnt).IsEnable
                    .Week = sourceList(iCnt).Week
                    With .OnTime
                        .Enable = sourceList(iCnt).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied as they are, with no time-zone
                        ' shift or range check.
                        .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                        .Hour = sourceList(iCnt).OnTime.Hour
                        .Minute = sourceList(iCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(iCnt).OffTime.Enable
                        .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                        .Hour = sourceList(iCnt).OffTime.Hour
                        .Minute = sourceList(iCnt).OffTime.Minute
                    End With

                End With
                destList.Add(dest)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As _
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
             As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When Nothing is passed, the new object also reaches the caller through the ByRef
            ' parameter.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As _
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
             As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as stored, together with its enable flag; nothing here
                ' checks or alters it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
