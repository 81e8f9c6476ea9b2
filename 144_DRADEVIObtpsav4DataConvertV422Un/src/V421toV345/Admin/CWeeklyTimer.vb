' Copies weekly-timer administrator settings from the V421 data objects into new or
' caller-supplied V345 counterparts. ConvertItem is the entry point. It copies the top-level flag,
' hands the setting list to ConvertList, and hands the lunch-time and over-time blocks to
' ConvertLunchTime and ConvertOverTime. For those two blocks it passes the destination's current
' sub-object, so that object is filled in place when it exists. Each ByRef dest that arrives as
' Nothing is replaced with a new instance, so the caller's variable and the return value refer to
' the same object. Values are copied field by field with no range checks.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV345.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' コンバート(1アイテム)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer _
                                          , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A Nothing destination gets a new V345 object, and because dest is ByRef the caller's
            ' own variable is set to it as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest

                .IsEnable = source.IsEnable

                ' An empty source list and ConvertList both yield an empty collection, and either
                ' way any list dest held before is replaced, never merged. The source list must
                ' not be Nothing, since its Count is read directly.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is handed in as the target so its object is
                ' reused when present. ConvertLunchTime returns that same object, or a new one if
                ' it was Nothing, and this assignment stores it back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '   Permission.
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object dest
                    ' already holds; no Permission is created here, so dest must already have one.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' コンバート(リスト)
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                 As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim list As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Builds one new V345 entry per source entry in index order, so a three-entry source
            ' gives three entries at positions 0, 1 and 2. OnTime and OffTime are written into the
            ' objects each new entry already holds.
            For i = 0 To sourceList.Count - 1
                list = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With list
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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

                destList.Add(list)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' コンバート(ランチタイム)
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                                           As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same ByRef rule as ConvertItem: a Nothing target is replaced with a new CLunchTime,
            ' and the caller sees it too.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' コンバート(オーバーライド認証)
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                                          As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            ' A Nothing target is replaced the same way. The password is then carried over as
            ' stored, alongside both enable flags, with no validation.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
