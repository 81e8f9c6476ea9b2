' Copies weekly timer settings from a V521 object into a V30 object. ConvertItem sets the enable
' flag and the print permissions itself. It hands the day-by-day list, the lunch time and the
' overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The lunch time and overtime
' helpers fill the object they are given and create one only when it is Nothing, so existing
' sub-objects on dest are reused. The list helper always builds a new collection.
Namespace V521toV30.Admin
    ''' <summary>
    ''' ウィークリータイマー設定項目を Σ4 V521 から Σ3 V30へ変換するクラス
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ウィークリータイマー設定をΣ4 V521 から Σ3 V30へ変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換済データ</returns>
        ''' <remarks>変換先がNOTHINGならば新規インスタンスを作成し、返り値として返す。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                ' Because dest is ByRef, the caller's variable is set to this new instance as well
                ' as the return value.
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces dest's whole list, unlike the IP filtering conversion,
                ' which appends; an empty source gives a new empty collection, and a source with 3
                ' entries gives a new collection of 3.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed so its instance is filled in place; if it is
                ' Nothing the helper makes one, and the assignment stores that result back on
                ' dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer
            Dim ReturnDataSet As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' Each source entry becomes a fresh V30 entry added in the same order, with the on and
            ' off times copied field by field, including the GMT direction.
            For i = 0 To sourceList.Count - 1
                Dim Data As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With Data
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

                ReturnDataSet.Add(Data)
            Next

            Return ReturnDataSet

        End Function
        ''' <summary>
        ''' Fills the given lunch time object, or a new one if it is Nothing, with the enable flag
        ''' and both the on and off times.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enabled flag onto dest,
        ''' creating dest first if it is Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
