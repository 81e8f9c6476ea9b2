' Copies V5211 admin timer parameters into new V31 counterparts: a weekly timer list, a lunch-time
' window and overtime settings. Each function only reads its source and writes a V31 object field
' by field, with no value translation. The lunch-time and overtime converters follow one pattern.
' The caller may pass an existing V31 object to fill, or pass Nothing; with Nothing, a new object
' is created, stored back through the ByRef argument and also returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Namespace v5211toV31.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Builds a new V31 collection with one new setting per source entry, in the same order. An
    ''' empty source yields an empty collection, and a Nothing source throws when Count is read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim _CWeeklyTimerSettingCollection As New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _CWeeklyTimerSetting As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


        For i = 0 To sourceList.Count - 1

            _CWeeklyTimerSetting = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With _CWeeklyTimerSetting
                ' The enable flag and weekday are copied as they are; the On and Off times below
                ' each carry their enable flag, GMT direction, hour and minute unchanged.
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                'OnTime
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            _CWeeklyTimerSettingCollection.Add(_CWeeklyTimerSetting)
        Next
        Return _CWeeklyTimerSettingCollection
    End Function
    ''' <summary>
    ''' Because dest is ByRef, a caller holding Nothing gets the new object in its own variable as
    ''' well as in the return value. An existing object is overwritten in place, so any field not
    ''' assigned here keeps its prior value.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable
            'OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            'OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied verbatim alongside IsEnable.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With
        Return dest
    End Function

End Class
End Namespace
