' Converts a V41 weekly-timer admin setting into its V521 counterpart by copying field values.
' ConvertItem is the entry point. It copies the enable flag and the permissions directly and hands
' the day list, lunch window and overtime settings to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item, lunch and overtime converters fill an existing destination in place
' when one is given and create one only when it is Nothing. The list converter always builds a new
' collection. No source object or nested member is checked for Nothing, so all of them must be
' set.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V41toV521.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' 設定パラメータ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertItem(ByVal source As V41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V521.Device.AdminSetting.Permanent.CWeeklyTimer) As V521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable, and the returned value is that same instance.
            If dest Is Nothing Then
                dest = New V521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                'Enable
                .IsEnable = source.IsEnable

                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches install a new collection, so any list dest already held is
                    ' discarded rather than merged. An empty source yields an empty list.
                    .WeeklyTimerSettingList = New V521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                'OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As V41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '初期化
            Dim _Index As Integer = 0
            Dim _DestList As New V521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Entries are copied in source order, so index i of the result matches index i of the
            ' source. With Count 0 the loop is skipped and an empty collection is returned.
            For _Index = 0 To sourceList.Count - 1

                ' Each entry gets a fresh V521 object. Its OnTime and OffTime are written into
                ' rather than assigned, so they must be non-null once the object is constructed.
                Dim _Source As New V521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _Source
                    .IsEnable = sourceList(_Index).IsEnable
                    .Week = sourceList(_Index).Week

                    With .OnTime
                        .Enable = sourceList(_Index).OnTime.Enable
                        .GmtDirection = sourceList(_Index).OnTime.GmtDirection
                        .Hour = sourceList(_Index).OnTime.Hour
                        .Minute = sourceList(_Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(_Index).OffTime.Enable
                        .GmtDirection = sourceList(_Index).OffTime.GmtDirection
                        .Hour = sourceList(_Index).OffTime.Hour
                        .Minute = sourceList(_Index).OffTime.Minute
                    End With
                End With

                _DestList.Add(_Source)

            Next
            Return _DestList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New V521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V521.Device.AdminSetting.Permanent.Parameter.COverTime) As V521.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V521.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, with no re-encoding between the two versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
