Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V32tov5211.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            Dim intCount As Integer = 0

            ' The result is always a new collection holding one new setting per source item, in
            ' the same order; an empty source gives an empty collection.
            Dim destCollection As New CWeeklyTimerSettingCollection

            Dim setting As CWeeklyTimerSetting

            With destCollection

                For intCount = 0 To source.Count - 1

                    ' A fresh object per iteration keeps each added entry independent of the
                    ' others.
                    setting = New CWeeklyTimerSetting()

                    With setting

                        .IsEnable = source.Item(intCount).IsEnable
                        .Week = source.Item(intCount).Week

                        ' On and off times are copied field by field, GMT direction included, with
                        ' no adjustment of the hour or minute values.
                        With .OnTime

                            .Enable = source.Item(intCount).OnTime.Enable
                            .GmtDirection = source.Item(intCount).OnTime.GmtDirection
                            .Hour = source.Item(intCount).OnTime.Hour
                            .Minute = source.Item(intCount).OnTime.Minute

                        End With

                        With .OffTime

                            .Enable = source.Item(intCount).OffTime.Enable
                            .GmtDirection = source.Item(intCount).OffTime.GmtDirection
                            .Hour = source.Item(intCount).OffTime.Hour
                            .Minute = source.Item(intCount).OffTime.Minute

                        End With

                    End With

                    .Add(setting)

                Next

            End With

            Return destCollection

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            ' As in ConvertList, the on and off times are taken over unchanged; only the enable
            ' flag and the two time blocks are written.
            If dest Is Nothing Then
                dest = New CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are assigned as they are, independently of
                ' IsEnable.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class


End Namespace
