' Copies a weekly timer setting from the V401 data object model into the V54 model. ConvertItem is
' the entry point: it fills the given destination, or a new one, and rebuilds the per-day setting
' list through ConvertList. It hands the destination's existing LunchTime and OverTime objects to
' ConvertLunchTime and ConvertOverTime, so those are filled in place when they exist. The overtime
' print permission flags are written straight into the destination's Permission object. All
' methods are shared and keep no state between calls.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V401toV54.Admin
    ''' <summary>
    ''' WeeklyTimerクラスのコンバータークラスです。
    ''' ver4.5.1
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerクラスのコンバーターです。
        ''' ver4.5.1
        ''' </summary>
        ''' <param name="source">変換前( V40のWeeklyTimerクラスオブジェクト )</param>
        ''' <param name="dest">変換後( V54のWeeklyTimerクラスオブジェクト )</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V54.Device.AdminSetting.Permanent.CWeeklyTimer) As V54.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new instance is also assigned
            ' back to the caller's variable, as well as being returned.
            If dest Is Nothing Then
                dest = New V54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable


                ' In both branches the destination's previous list is replaced, not merged. An
                ' empty source list gets a fresh empty V54 collection, and a Nothing source list
                ' would fail on Count.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection   'ver4.3.0 ｸﾗﾝﾌﾟBTS No243 2011/03/09
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '' ランチタイム
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime) 'ver4.4.0 レビュー 2010/11/05

                '' オーバータイム
                .OverTime = ConvertOverTime(source.OverTime, .OverTime) 'Ver4.4.0 レビュー 2010/11/05

                '' オーバータイム印刷設定
                With .Permission
                    ' Permission is written in place on the object dest already holds. Only
                    ' FaxPrint and PcPrint are carried across.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            ' Returns the same reference that dest now holds.
            Return dest

        End Function

        ''' <summary>
        ''' WeeklyTimerSettingListクラスのコンバーターです。
        ''' ver4.5.1
        ''' </summary>
        ''' <param name="sourceList">変換前( V40のWeeklyTimerSettingListクラスオブジェクト )</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection in which each source entry becomes one new V54 setting at
            ' the same position. For example, seven source entries give seven entries in the same
            ' order.
            Dim i As Integer = 0    'ver4.3.0 ｸﾗﾝﾌﾟBTS No243 2011/03/09
            Dim destList As New V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' With Count 0 the loop body never runs and an empty collection is returned.
            For i = 0 To sourceList.Count - 1
                dest = New V54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    '' 起動時
                    With .OnTime
                        ' OnTime and OffTime are expected to exist on the newly constructed
                        ' setting. The same four fields are copied for each of them.
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    '' 省電力時
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                ' Appending inside the loop keeps the source order.
                destList.Add(dest)
            Next i

            Return destList

        End Function

        ''' <summary>
        ''' LunchTimeクラスのコンバーターです。
        ''' ver4.5.1
        ''' </summary>
        ''' <param name="source">変換前( V40のLunchTimeクラスオブジェクト )</param>
        ''' <param name="dest">変換後( V54のLunchTimeクラスオブジェクト )</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same ByRef pattern as ConvertItem. ConvertItem passes dest.LunchTime here, so an
            ' existing lunch-time object is updated in place and handed back.
            If dest Is Nothing Then
                dest = New V54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' OnTime and OffTime of dest are filled in place, four fields each, mirroring the
                ' per-day settings in ConvertList.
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
        ''' OverTimeクラスのコンバーターです。
        ''' ver4.5.1
        ''' </summary>
        ''' <param name="source">変換前( V40のOverTimeクラスオブジェクト )</param>
        ''' <param name="dest">変換後( V54のOverTimeクラスオブジェクト )</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V54.Device.AdminSetting.Permanent.Parameter.COverTime) As V54.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only IsEnable, Password and IsPasswordEnable are written. Any other members of an
            ' existing dest keep their values.
            If dest Is Nothing Then
                dest = New V54.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password value is copied unchanged.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable 'ver.4.4.5 D邮箱功能开发 2011/04/22
            End With

            Return dest

        End Function


    End Class
End Namespace
