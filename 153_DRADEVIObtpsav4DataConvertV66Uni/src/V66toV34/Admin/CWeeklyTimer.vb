' Converts the V66 weekly timer admin setting into the V34 weekly timer object. ConvertItem fills
' an existing or newly created destination and replaces its setting list through ConvertList. It
' hands the lunch time and overtime parts to ConvertLunchTime and ConvertOverTime, passing the
' destination's own sub-objects so they are updated in place or created when absent. Each
' converter returns the object it filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V66toV34.Admin

Public Class CWeeklyTimer

#Region "Convert"

    ''' <summary>
    ''' Copies field by field from source, which must not be Nothing. When dest is Nothing a new
    ''' object is created, and because dest is ByRef the caller's variable receives it too.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Src.CWeeklyTimer, ByRef dest As Dst.CWeeklyTimer) As Dst.CWeeklyTimer

        If IsNothing(dest) = True Then
            dest = New Dst.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches assign a fresh collection, so settings already held by dest are
            ' discarded, not merged. An empty source gives an empty list without calling
            ' ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New Dst.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current sub-object is passed ByRef, so an existing one is updated in place and a
            ' missing one is created, then stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new list with one new destination setting per source item, in source order. A
    ''' source with zero items gives an empty list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As Src.Parameter.CWeeklyTimerSettingCollection) As Dst.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim oDest As Dst.Parameter.CWeeklyTimerSetting = Nothing
        Dim listDest As Dst.Parameter.CWeeklyTimerSettingCollection = New Dst.Parameter.CWeeklyTimerSettingCollection()

        For i = 0 To sourceList.Count - 1

            oDest = New Dst.Parameter.CWeeklyTimerSetting()
            With oDest
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' On and off times are copied as four separate values with no range check or
                ' conversion.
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

            listDest.Add(oDest)
        Next

        Return listDest
    End Function

    ''' <summary>
    ''' Same fill-or-create pattern as ConvertItem, copying the enable flag and both times verbatim.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As Src.Parameter.CLunchTime, ByRef dest As Dst.Parameter.CLunchTime) As Dst.Parameter.CLunchTime
        If IsNothing(dest) = True Then
            dest = New Dst.Parameter.CLunchTime()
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
    ''' Overtime enable, password and password enable are carried across unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As Src.Parameter.COverTime, ByRef dest As Dst.Parameter.COverTime) As Dst.Parameter.COverTime
        If IsNothing(dest) = True Then
            dest = New Dst.Parameter.COverTime()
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
