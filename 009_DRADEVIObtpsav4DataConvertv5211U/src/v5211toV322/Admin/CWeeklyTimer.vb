' Copies weekly on/off timer entries, lunch-time settings and overtime settings from the V5211
' admin parameter objects into their V322 counterparts, field by field and with no change to any
' value. ConvertList builds a new collection. ConvertLunchTime and ConvertOverTime fill a target
' passed ByRef, creating it when it is Nothing and returning that same object. The three shared
' functions keep no state between calls.
Namespace v5211toV322.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Builds a new V322 collection with one entry per source entry, in the same order. An
        ''' empty source gives an empty collection, and sourceList must not be Nothing because its
        ''' Count is read first.
        ''' </summary>
        Public Shared Function ConvertList([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1
                Dim item = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime on the new item are written in place, not replaced, so
                    ' the item must already hold both objects after construction. Enable,
                    ' GmtDirection, Hour and Minute are copied unchanged.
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

                destList.Add(item)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Because dest is ByRef, a Nothing target is replaced by a new object and the caller's
            ' variable then points at it. The returned value is that same object, so a caller may
            ' use either.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as given, and IsPasswordEnable is carried over beside it
                ' without any check between the two.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
