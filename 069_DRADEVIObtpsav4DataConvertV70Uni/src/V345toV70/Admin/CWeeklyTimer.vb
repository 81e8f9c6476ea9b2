' Converts the V345 weekly timer admin setting into its V70 counterpart by copying field values.
' ConvertItem is the entry point. It copies the enable flag and rebuilds the per-day setting list
' through ConvertList. It then hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill a caller-supplied destination or create one when it is Nothing. No
' state is kept between calls.
Imports ObjV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports ConverterV70 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V345toV70
Imports ObjV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent

Namespace V345toV70.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As ObjV345.CWeeklyTimer, _
                                       ByRef dest As ObjV70.CWeeklyTimer) As ObjV70.CWeeklyTimer

        ' dest is ByRef, so a newly created object is also seen by the caller; when an existing
        ' dest is passed in, its sub-objects are reused and overwritten rather than replaced.
        If dest Is Nothing Then
            dest = New ObjV70.CWeeklyTimer
        End If
        With dest

            .IsEnable = source.IsEnable
            ' In both branches the destination list is replaced, never appended to, so entries
            ' held by a reused dest are dropped; an empty source only skips the copy loop.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New ObjV70.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Writes into the Permission object dest already holds, so that object must exist;
            ' only the fax and PC print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function
#Region "Convert WeeklyTimer"
    ''' <summary>
    ''' Builds a new V70 collection with one setting per source entry, in the same order; for
    ''' example three source entries give three V70 settings at indexes 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As ObjV345.Parameter.CWeeklyTimerSettingCollection) As ObjV70.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim list As New ObjV70.Parameter.CWeeklyTimerSettingCollection

        For i = 0 To sourceList.Count - 1
            Dim fp As New ObjV70.Parameter.CWeeklyTimerSetting
            fp.IsEnable = sourceList(i).IsEnable
            fp.Week = sourceList(i).Week
            ' OnTime and OffTime are filled field by field inside the objects the new setting
            ' already holds, so those objects must exist after construction.
            With fp
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With
            list.Add(fp)
        Next

        Return list

    End Function

    ''' <summary>
    ''' Follows the ConvertItem pattern: fills dest, or a new CLunchTime when dest is Nothing,
    ''' copying the enable flag and the enable, GMT direction, hour and minute of both times.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As ObjV345.Parameter.CLunchTime, _
                                            ByRef dest As ObjV70.Parameter.CLunchTime) As ObjV70.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New ObjV70.Parameter.CLunchTime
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
    ''' Copies only the enable flag, the password and its enable flag; any other members of a reused
    ''' dest keep their earlier values.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As ObjV345.Parameter.COverTime, _
                                           ByRef dest As ObjV70.Parameter.COverTime) As ObjV70.Parameter.COverTime


        If dest Is Nothing Then
            dest = New ObjV70.Parameter.COverTime
        End If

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
