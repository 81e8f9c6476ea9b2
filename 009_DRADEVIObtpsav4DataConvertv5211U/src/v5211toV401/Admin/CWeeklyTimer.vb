' Copies the admin timing settings from the V5211 data objects into their V401 counterparts, field
' by field, without changing any value. The weekly-timer list gets a new V401 collection built
' item by item. Lunch time and overtime are copied into an object the caller supplies, and a new
' one is created only when the caller passes Nothing. Members of OnTime and OffTime are set
' without a null check, so these methods rely on the V401 constructors to create those nested time
' objects.
Namespace v5211toV401.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Items are added in the source's index order, so item i of the result matches item i of the
    ''' source. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim collection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection(
    )
        For i = 0 To (sourceList.Count - 1)
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting(
            )
            With (obj)
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' The on and off times are written into the time objects the V401 constructor
                ' already created. No new time object is assigned here.
                With (.OnTime)
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With (.OffTime)
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With
            collection.Add(obj)
        Next
        Return collection
    End Function
    ''' <summary>
    ''' dest is ByRef, so a Nothing passed in is replaced by a new instance that the caller's
    ''' variable then also holds. A non-null dest is overwritten in place, and that same object is
    ''' returned.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime(
            )
        End If
        With (dest)
            .IsEnable = source.IsEnable
            With (.OnTime)
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With (.OffTime)
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Follows the same ByRef rule as ConvertLunchTime. The password and its enable flag are copied
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime(
            )
        End If
        With (dest)
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function


End Class
End Namespace
