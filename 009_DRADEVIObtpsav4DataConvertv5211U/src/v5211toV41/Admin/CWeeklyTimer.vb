' Converts administrator schedule settings from the v5211 data objects into their V41 counterparts
' by copying them field by field. The weekly timer list is rebuilt as a fresh V41 collection. The
' lunch-time and overtime converters instead fill a destination supplied by the caller, and create
' one only when the caller passes Nothing. Each on/off time is copied as enable flag, GMT
' direction, hour and minute, with no range checks or value mapping, so the source values reach
' the V41 object unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace v5211toV41.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Walks the source by index, so the result has the same count and order as the source. An
        ''' empty source yields an empty collection, while a Nothing source throws when Count is
        ''' read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ret As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimer As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For index As Integer = 0 To sourceList.Count - 1
                ' A new setting is created on every pass, so each added entry is a separate object
                ' rather than one instance shared by all entries.
                WeeklyTimer = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeeklyTimer
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week

                    ' The nested blocks write into the OnTime and OffTime objects that the new
                    ' setting exposes. Nothing here creates those objects, so they must already
                    ' exist when the setting is constructed.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With

                End With
                ret.Add(WeeklyTimer)
            Next

            Return ret
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a Nothing argument is replaced by a new object, and the
            ' caller's variable also receives it. An existing dest is updated in place, and any of
            ' its fields not copied below keep their values.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This follows the same ByRef pattern as ConvertLunchTime: the returned object is the
            ' same reference the caller's dest variable now holds.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
