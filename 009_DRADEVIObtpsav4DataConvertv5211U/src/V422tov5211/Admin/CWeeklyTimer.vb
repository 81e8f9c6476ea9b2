' Copies v422 admin timer settings into new v5211 objects field by field. The weekly timer
' collection is rebuilt entry by entry. Lunch-time and overtime settings are written into a v5211
' object the caller supplies, or into a new one. The three shared functions hold no state, so they
' can be called in any order.
Option Explicit On
Option Strict On

Imports Object_v422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports Object_v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V422tov5211.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Builds a new v5211 collection with one entry per source item, in the same index order, and
    ''' an empty source yields an empty collection. OnTime and OffTime are filled through the
    ''' objects each new setting already exposes, so the v5211 constructor must create them or the
    ''' nested With blocks would fail.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As Object_v422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Object_v5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intcount As Integer = 0
        Dim destList As New Object_v5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For intcount = 0 To sourceList.Count - 1
            Dim destWeeklyTimerSetting As New Object_v5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destWeeklyTimerSetting
                .IsEnable = sourceList.Item(intcount).IsEnable
                .Week = sourceList.Item(intcount).Week

                With .OnTime
                    .Enable = sourceList.Item(intcount).OnTime.Enable
                    .GmtDirection = sourceList.Item(intcount).OnTime.GmtDirection
                    .Hour = sourceList.Item(intcount).OnTime.Hour
                    .Minute = sourceList.Item(intcount).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(intcount).OffTime.Enable
                    .GmtDirection = sourceList.Item(intcount).OffTime.GmtDirection
                    .Hour = sourceList.Item(intcount).OffTime.Hour
                    .Minute = sourceList.Item(intcount).OffTime.Minute
                End With

            End With
            destList.Add(destWeeklyTimerSetting)
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller's
    ''' variable then refers to, and the same object is returned, so callers may use either. An
    ''' existing dest is overwritten in place and keeps any members not copied here.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As Object_v422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Object_v5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Object_v5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New Object_v5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
    ''' Follows the same ByRef pattern as ConvertLunchTime: it fills the passed or newly created
    ''' dest and returns it. Only the enable flag and the password pair are copied.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As Object_v422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Object_v5211.Device.AdminSetting.Permanent.Parameter.COverTime) As Object_v5211.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New Object_v5211.Device.AdminSetting.Permanent.Parameter.COverTime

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
