' Converts admin timer settings from V322 to V5211: the weekly on/off timer list, the lunch-time
' window and the overtime setting. Each on or off time is copied as its enable flag, GMT
' direction, hour and minute, with no range checks. The imports let the V5211 types be named
' without qualification, while the V322 types are written out in full.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V322tov5211.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Always builds a new collection with one V5211 setting for each source entry, in the same
        ''' order; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim tcv As New CWeeklyTimerSettingCollection
            Dim destlist As CWeeklyTimerSetting
            Dim i As Integer = 0

            For i = 0 To source.Count - 1
                ' A new setting is created on each pass, so entries in the result never share an
                ' object.
                destlist = New CWeeklyTimerSetting
                With destlist
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week

                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With
                End With
                tcv.Add(destlist)
            Next
            Return tcv
        End Function

        ''' <summary>
        ''' Fills dest if one is given and otherwise creates one; because dest is ByRef, the
        ''' caller's variable then refers to the new object as well.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As CLunchTime) _
                As CLunchTime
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
        ''' Follows the same create-or-fill pattern as ConvertLunchTime; the password is copied
        ''' unchanged along with its enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As COverTime) _
                As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
