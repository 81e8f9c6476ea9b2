' Converts a V41 weekly timer administration setting into its V72 counterpart. ConvertItem fills a
' caller-supplied or newly created V72 object. It hands the per-day timer list to ConvertList and
' the lunch and overtime sub-settings to ConvertLunchTime and ConvertOverTime, and copies the
' print permissions itself. The helpers copy field by field and keep no state, so each can also be
' called on its own.
Imports V41_Permanent = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports V72_Permanent = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports V41_Parameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports V72_Parameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter


Namespace V41toV72.Admin
    Public Class CWeeklyTimer

#Region "公開メソッド"

        ''' <summary>
        ''' WeeklyTimer設定変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後インスタンス</returns>
        Public Shared Function ConvertItem(source As V41_Permanent.CWeeklyTimer, ByRef dest As V72_Permanent.CWeeklyTimer) As V72_Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new instance is written back to
            ' the caller's variable as well as returned.
            If IsNothing(dest) Then dest = New V72_Permanent.CWeeklyTimer

            With dest
                ' source and its WeeklyTimerSettingList are read without a Nothing check, so both
                ' must be present.
                .IsEnable = source.IsEnable

                'List変換
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a new empty collection, replacing any list dest
                    ' already held.
                    .WeeklyTimerSettingList = New V72_Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest.LunchTime is passed as the target, so an existing instance is
                ' filled in place and a new one is created only when it is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' No Permission object is created here, so dest.Permission must already exist
                ' before its two flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimer設定変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後インスタンス</returns>
        Public Shared Function ConvertList(sourceList As V41_Parameter.CWeeklyTimerSettingCollection) As V72_Parameter.CWeeklyTimerSettingCollection
            Dim nIdx As Integer = 0
            Dim objRet As New V72_Parameter.CWeeklyTimerSettingCollection

            ' One entry is produced per source entry, in the same order. For example, three source
            ' entries at indices 0 to 2 give a three-entry collection, and a count of 0 runs no
            ' iterations and returns an empty collection.
            For nIdx = 0 To sourceList.Count - 1
                Dim timer As New V72_Parameter.CWeeklyTimerSetting

                timer.IsEnable = sourceList.Item(nIdx).IsEnable
                timer.Week = sourceList.Item(nIdx).Week

                With timer
                    ' OnTime and OffTime of the new setting are written into, not created, so
                    ' CWeeklyTimerSetting must construct them itself.
                    With .OnTime
                        .Enable = sourceList.Item(nIdx).OnTime.Enable
                        .GmtDirection = sourceList.Item(nIdx).OnTime.GmtDirection
                        .Hour = sourceList.Item(nIdx).OnTime.Hour
                        .Minute = sourceList.Item(nIdx).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(nIdx).OffTime.Enable
                        .GmtDirection = sourceList.Item(nIdx).OffTime.GmtDirection
                        .Hour = sourceList.Item(nIdx).OffTime.Hour
                        .Minute = sourceList.Item(nIdx).OffTime.Minute
                    End With
                End With
                objRet.Add(timer)
            Next

            Return objRet
        End Function

        ''' <summary>
        ''' WeeklyTimer設定変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後インスタンス</returns>
        Public Shared Function ConvertLunchTime(source As V41_Parameter.CLunchTime, ByRef dest As V72_Parameter.CLunchTime) As V72_Parameter.CLunchTime
            If IsNothing(dest) Then dest = New V72_Parameter.CLunchTime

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
        ''' WeeklyTimer設定変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後インスタンス</returns>
        Public Shared Function ConvertOverTime(source As V41_Parameter.COverTime, ByRef dest As V72_Parameter.COverTime) As V72_Parameter.COverTime
            If IsNothing(dest) Then dest = New V72_Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged alongside its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
