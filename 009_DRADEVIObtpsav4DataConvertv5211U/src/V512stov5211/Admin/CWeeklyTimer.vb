' Copies the administrator timer settings from the V512s data objects into their V5211
' counterparts field by field, without changing any value. ConvertList builds a new collection.
' ConvertLunchTime and ConvertOverTime fill a destination the caller supplies, or create one when
' it is Nothing, and return that same object. The three methods share no state and can be called
' in any order.
Namespace V512stov5211.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Walks the source by index, so the result keeps the same order and count. An empty source
    ''' yields an empty collection, and sourceList must not be Nothing because its Count is read
    ''' directly.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iIndex As Integer = 0
        Dim objResultList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For iIndex = 0 To sourceList.Count - 1
            Dim wkResult As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With wkResult
                .IsEnable = sourceList(iIndex).IsEnable
                .Week = sourceList(iIndex).Week
                ' The nested blocks write into the OnTime and OffTime objects the new setting
                ' already holds rather than assigning new ones, so hour, minute, enable flag and
                ' GMT direction are copied exactly as they are.
                With .OnTime
                    .Enable = sourceList(iIndex).OnTime.Enable
                    .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
                    .Hour = sourceList(iIndex).OnTime.Hour
                    .Minute = sourceList(iIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iIndex).OffTime.Enable
                    .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
                    .Hour = sourceList(iIndex).OffTime.Hour
                    .Minute = sourceList(iIndex).OffTime.Minute
                End With
            End With
            objResultList.Add(wkResult)
        Next iIndex
        Return objResultList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller's
        ' variable then refers to. An existing dest is overwritten in place and the same reference
        ' is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied unchanged, and members of an existing
            ' dest not listed here keep their earlier values.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
