' Copies administrator timer settings from the older parameter objects into the matching v5211
' types, field by field, with no value changes. ConvertList builds and returns a new collection.
' ConvertLunchTime and ConvertOverTime fill a caller-supplied destination, or create one when it
' is Nothing, and return it as well. The methods share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Namespace V511stov5211.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim lstDestinationList As New CWeeklyTimerSettingCollection
        ' Items are appended in source index order, so position i of the result matches position i
        ' of the source. An empty source yields an empty collection, and a Nothing source throws
        ' when Count is read.
        For i = 0 To sourceList.Count - 1
            Dim obj As New CWeeklyTimerSetting
            With obj
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are filled in place on the new setting, copying the enable
                ' flag, GMT direction, hour and minute unchanged.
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
            lstDestinationList.Add(obj)
        Next
        Return lstDestinationList
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        ' dest is ByRef: when it is Nothing, the caller's variable receives the new object;
        ' otherwise its existing values are overwritten in place.
        If dest Is Nothing Then dest = New CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then dest = New COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
