' Copies admin time settings from the source data objects into target objects. It covers weekly
' on/off timer entries, the lunch-time window and the overtime password setting. Each shared
' function reads the source field by field and writes into a target, so calls share no state and
' can run in any order. ConvertList always builds a fresh collection. ConvertLunchTime and
' ConvertOverTime fill a target passed by the caller, or create one when it is Nothing.
Imports KOAX = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports KOAXCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV422.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns a new collection with one converted entry per source entry, in the same order.
        ''' An empty source gives an empty collection, and the source is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As KOAX.CWeeklyTimerSettingCollection

            Dim destList As KOAX.CWeeklyTimerSettingCollection

            Dim i As Int32 = 0
            destList = New KOAX.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim destItem As KOAX.CWeeklyTimerSetting

                destItem = New KOAX.CWeeklyTimerSetting

                With destItem

                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' Fills the OnTime object the new item already holds rather than replacing it.
                    ' The on and off times are each copied as four separate fields: enable flag,
                    ' GMT direction, hour and minute.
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

                destList.Add(destItem)

            Next

            Return destList

        End Function

        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced by a new instance that the caller also
        ''' receives. An existing dest is overwritten in place and returned as well.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As KOAX.CLunchTime

            If dest Is Nothing Then

                dest = New KOAX.CLunchTime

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
        ''' Works the same way as ConvertLunchTime: fills dest, creating it when Nothing, and copies
        ''' the enable flag, the password and the password-enabled flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As KOAX.COverTime

            If dest Is Nothing Then

                dest = New KOAX.COverTime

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
