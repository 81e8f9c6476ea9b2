' Copies weekly-timer admin settings from the v32 device model into the v421 model, one field at a
' time. ConvertItem is the entry point. It fills the given destination, or a new one, and hands
' the schedule list to ConvertList. It hands the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill the destination's existing sub-objects the same way. The permission
' flags are copied last. All four methods are Shared and keep no state between calls.
Imports v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports v421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V32toV421.Admin

    ''' <summary>CWeeklyTimer class.</summary>
    ''' <remarks>CWeeklyTimerオブジェクトのデータ変換を行う。</remarks>
    Public Class CWeeklyTimer

#Region "変換メソッド"

        ''' <summary>CWeeklyTimerオブジェクトの具象変換メソッド</summary>
        ''' <param name="source">変換元CWeeklyTimerオブジェクト</param>
        ''' <param name="dest">変換先CWeeklyTimerオブジェクト</param>
        ''' <returns>変換結果CWeeklyTimerオブジェクト</returns>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As v32.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v421.AdminSetting.Permanent.CWeeklyTimer) _
        As v421.AdminSetting.Permanent.CWeeklyTimer
            '引数チェック
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller that passes Nothing gets the new object written
                ' back into its own variable as well as returned.
                dest = New v421.AdminSetting.Permanent.CWeeklyTimer
            End If

            '処理
            With dest
                .IsEnable = source.IsEnable

                ' The source list must not be Nothing, since Count is read directly. Either branch
                ' replaces the destination's earlier list rather than merging into it: an empty
                ' source gives a fresh empty v421 collection, and a non-empty one is rebuilt by
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v421.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime and OverTime are passed in as dest. An
                ' existing sub-object is therefore filled in place, and a missing one is created
                ' by the helper and stored by this assignment.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is never created here, so the destination must already hold a
                ' Permission object. Only FaxPrint and PcPrint are carried across.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            ' This is the same instance that the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>CWeeklyTimerSetting の変換</summary>
        ''' <remarks>CWeeklyTimerSettingを変換する</remarks>
        Public Shared Function ConvertList(ByVal source As v32.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v421.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' Each call builds a new collection, so the result never shares entries with any
            ' earlier destination list.
            Dim dest As New v421.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmp As v421.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            '処理
            For i = 0 To source.Count - 1
                'オブジェクトの生成
                tmp = New v421.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' A new v421 entry is made for each source entry, and entries keep their order.
                ' For example, three source entries at indexes 0 to 2 become three appended
                ' entries in that order. OnTime and OffTime are filled in place, so they must
                ' already exist once the entry is constructed.
                With tmp
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week

                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With

                End With
                ' Appending after all fields are set means the collection holds only fully copied
                ' entries.
                dest.Add(tmp)
            Next
            Return dest
        End Function

        ''' <summary>CLunchTime の変換メソッド</summary>
        ''' <param name="source">変換元CLunchTimeオブジェクト</param>
        ''' <param name="dest">変換先CLunchTimeオブジェクト</param>
        ''' <returns>変換結果CLunchTimeオブジェクト</returns>
        Public Overloads Shared Function ConvertLunchTime( _
                    ByVal source As v32.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As v421.AdminSetting.Permanent.Parameter.CLunchTime) _
                As v421.AdminSetting.Permanent.Parameter.CLunchTime

            ' This follows the same fill-or-create pattern as ConvertItem, and the ByRef dest
            ' passes a newly created object back to the caller.
            If dest Is Nothing Then
                dest = New v421.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' OnTime and OffTime are copied member by member into the destination's existing
                ' sub-objects, which must therefore already exist. Enable, GmtDirection, Hour and
                ' Minute are taken unchanged.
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


        ''' <summary>COverTime の変換メソッド</summary>
        ''' <param name="source">変換元COverTimeオブジェクト</param>
        ''' <param name="dest">変換先COverTimeオブジェクト</param>
        ''' <returns>変換結果COverTimeオブジェクト</returns>
        Public Overloads Shared Function ConvertOverTime( _
                    ByVal source As v32.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As v421.AdminSetting.Permanent.Parameter.COverTime) _
                As v421.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New v421.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are copied as they are, with no conversion between
            ' the two models.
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
