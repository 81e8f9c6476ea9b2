' Copies administrator timer settings from the v5211 parameter objects into their v51
' counterparts, field by field. ConvertList builds a fresh v51 collection from a weekly timer
' collection. ConvertLunchTime and ConvertOverTime fill the destination the caller supplies, or
' create one when it is Nothing, and return it both through the ByRef argument and as the return
' value. No value is transformed on the way, so each copied field must mean the same thing in both
' versions.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace v5211toV51.Admin

    Public Class CWeeklyTimer

#Region " CWeeklyTimer "

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim returnValue As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
            ' Entries are appended in source order, so item n of the result matches item n of the
            ' source. An empty source yields an empty collection, because Count - 1 is -1 and the
            ' loop body never runs.
            For index = 0 To sourceList.Count - 1
                Dim wta_dest As CWeeklyTimerSetting = New CWeeklyTimerSetting
                With wta_dest
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week

                    ' This writes into the OnTime object the new setting already holds rather than
                    ' assigning a new one, so it relies on the constructor having created OnTime
                    ' and OffTime.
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
                returnValue.Add(wta_dest)
            Next
            Return returnValue
        End Function
#End Region

#Region " Convert "

        ''' <summary>
        ''' 構内ランチタイムを変換する
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            ' Because dest is ByRef, the object created here also replaces the caller's Nothing,
            ' so the caller's variable and the return value refer to the same instance.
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

        ''' <summary>
        ''' 残業制御を変換する
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If

            ' Only the enable flag and the two password fields are copied; any other member of
            ' COverTime keeps whatever the new or passed-in object already held.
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
