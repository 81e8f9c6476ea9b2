' Builds copies of the admin permanent settings for the weekly timer schedule, lunch time and
' overtime. Each property of a source object is assigned to a destination object of the same type.
' ConvertList walks a whole collection and returns a new one. ConvertLunchTime and ConvertOverTime
' fill one destination passed ByRef, create it when it is Nothing, and return that same object.
' The methods share no state and can be called in any order.
Namespace V52toV512s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns a new collection with one new setting per source entry, in the same order. An
        ''' empty source gives an empty collection, and a Nothing sourceList fails when Count is
        ''' read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _destList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim i As Integer = 0

            For i = 0 To sourceList.Count - 1
                Dim _destItem = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                ' The nested With blocks write into the OnTime and OffTime objects of the new
                ' setting, so those objects must already exist once the setting is constructed.
                ' Each time keeps its enable flag, GMT direction, hour and minute.
                With _destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                _destList.Add(_destItem)
            Next

            Return _destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                               As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a Nothing argument is replaced here, and the caller's
            ' variable then refers to the same new object that is returned. A dest that is not
            ' Nothing is overwritten in place.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) _
                               As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This uses the same ByRef pattern as ConvertLunchTime. Only the enable flag, the
            ' password and the password-enable flag are carried over, and source must not be
            ' Nothing.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime()
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function


    End Class
End Namespace
