' Converts a V50 weekly-timer setting into its V63 counterpart by copying values field by field.
' ConvertItem is the entry point: it fills dest, creating it when Nothing, and rebuilds the
' per-entry list through ConvertList. It hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which use the same fill-or-create rule on the sub-object
' dest already holds. All methods are Shared and keep no state.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter


Namespace V50toV63.Admin

    ''' <summary>
    ''' 本体管理者設定(永続情報)用Converter クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' データオブジェクトをすべてコンバートします。
        ''' </summary>
        ''' <param name="source">旧データオブジェクト</param>
        ''' <param name="dest">新データオブジェクト</param>
        ''' <returns>新データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable, and the same reference is returned.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                ' source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission are
                ' read without Nothing checks, so all of them must be present.
                .IsEnable = source.IsEnable

                ' The V63 list is always replaced, never merged. An empty source yields a fresh
                ' empty collection; otherwise ConvertList builds one new entry per source entry,
                ' so any entries dest already held are dropped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest.LunchTime is passed ByRef: an existing object is filled in place, while
                ' Nothing makes ConvertLunchTime create one, and assigning the result keeps dest
                ' pointing at the filled object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'パーミッション設定(PC印刷 ・FAX送信)
                With .Permission
                    ' Permission itself is not replaced; only its two flags are written into the
                    ' object dest already holds.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingListをコンバートします。
        ''' </summary>
        ''' <param name="sourceList">旧データオブジェクト</param>
        ''' <returns>new object</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' A new collection is built on every call; with a zero-count source the loop never
            ' runs and an empty collection is returned.
            Dim buffer As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' Only the fields of OnTime and OffTime are assigned, so the code relies on a new
                ' setting already having those sub-objects.
                Dim temp As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With temp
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
                ' Entries are added in source index order, so three source entries become V63
                ' entries 0, 1 and 2 in the same order.
                buffer.Add(temp)
            Next

            Return buffer
        End Function

        ''' <summary>
        ''' LunchTime をコンバートします。
        ''' </summary>
        ''' <param name="source">コンバート元データ</param>
        ''' <param name="dest">コンバート先データ(指定がない場合はNothing)</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Enable, GmtDirection, Hour and Minute are copied without range checks or
                ' time-zone adjustment, so Hour 12 and Minute 30 arrive unchanged.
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
        ''' OverTime をコンバートします。
        ''' </summary>
        ''' <param name="source">旧データオブジェクト</param>
        ''' <param name="dest">コンバート先データ(指定がない場合はNothing)</param>
        ''' <returns>新データオブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime


            ' Only these three values are carried over, and the password is copied as is. Any
            ' other members of an existing dest are left untouched.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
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
