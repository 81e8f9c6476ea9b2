' Converts the weekly timer admin settings from the V41 data objects into their V74 counterparts.
' ConvertItem is the entry point. It copies the enable flag and the fax and PC print permissions
' itself, and hands the schedule list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The ByRef converters fill an object the caller already
' has, or create one when given Nothing, and they also return it. ConvertList always builds a new
' collection, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace V41toV74.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
        ''' receives the object created below as well as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' source.WeeklyTimerSettingList must not be Nothing, because Count is read on it.
                ' Both branches give a new collection, so any entries already in dest's list are
                ' replaced, not merged. ConvertList would also return an empty collection for a
                ' count of 0.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' .LunchTime is passed ByRef as a property, so an existing V74 lunch time object
                ' is filled in place and a missing one is created. The returned object is then
                ' assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist. Only its
                ' two print flags are copied.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iIndex_i As Integer = 0

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Items are copied in index order, so the V74 list keeps the V41 order. An empty
            ' source gives an empty list.
            For iIndex_i = 0 To sourceList.Count - 1

                Dim newItem As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                newItem.IsEnable = sourceList.Item(iIndex_i).IsEnable
                newItem.Week = sourceList.Item(iIndex_i).Week

                With newItem

                    ' OnTime and OffTime are written into objects the new setting already holds,
                    ' so they must be non-null after construction. Enable, GMT direction, hour and
                    ' minute are copied unchanged, with no range check.
                    With .OnTime

                        .Enable = sourceList.Item(iIndex_i).OnTime.Enable
                        .GmtDirection = sourceList.Item(iIndex_i).OnTime.GmtDirection
                        .Hour = sourceList.Item(iIndex_i).OnTime.Hour
                        .Minute = sourceList.Item(iIndex_i).OnTime.Minute

                    End With

                    With .OffTime

                        .Enable = sourceList.Item(iIndex_i).OffTime.Enable
                        .GmtDirection = sourceList.Item(iIndex_i).OffTime.GmtDirection
                        .Hour = sourceList.Item(iIndex_i).OffTime.Hour
                        .Minute = sourceList.Item(iIndex_i).OffTime.Minute

                    End With

                End With

                destList.Add(newItem)

            Next iIndex_i

            Return destList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest1 As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                              As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' ConvertLunchTime uses the same fill-or-create rule as ConvertItem. An existing V74
            ' lunch time keeps its identity, and only its enable flag and on and off times are
            ' overwritten.
            If dest1 Is Nothing Then
                dest1 = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest1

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

            Return dest1

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest2 As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag, the password and the password-enable flag are copied. Any
            ' other members an existing dest2 holds are left as they were.
            If dest2 Is Nothing Then
                dest2 = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest2

                .IsEnable = source.IsEnable
                .Password = source.Password

                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest2

        End Function

    End Class

End Namespace
