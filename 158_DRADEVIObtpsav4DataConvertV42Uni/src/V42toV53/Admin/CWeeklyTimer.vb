' Converts V42 weekly timer settings into their V53 counterparts, and every value passes through
' unchanged. ConvertItem fills a V53 CWeeklyTimer that the caller supplies or that it creates, and
' takes a freshly built schedule list from ConvertList. It passes the LunchTime and OverTime
' objects already on dest to ConvertLunchTime and ConvertOverTime, which update them in place or
' create them when absent. No nested source part is checked for null, so the source must be fully
' populated.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V42toV53.Admin

''' <summary>
''' WeeklyTimeを変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' CWeeklyTimerの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' 新しいオブジェクトの生成

        If dest Is Nothing Then
            ' A Nothing argument is replaced here and, because dest is ByRef, the caller's
            ' variable receives the same new instance that is returned.
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            'Starndard Parameter
            .IsEnable = source.IsEnable

            ' The schedule list on dest is replaced in both branches. An empty source yields a new
            ' empty collection; a non-empty one goes through ConvertList.
            If source.WeeklyTimerSettingList.Count() = 0 Then
                '0
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                'Collection Parameter
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' LunchTime is passed ByRef, so an existing object is kept and overwritten field by
            ' field, and Nothing is replaced by a new object; the result is assigned back too.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            ' OverTime is reused in the same way: it is updated when present and created when
            ' Nothing.
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            'Startndard Parameter
            With .Permission
                ' Only the two print flags are copied, onto the Permission object that dest
                ' already holds, so that object must exist.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' taskリストの変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

        ' Produces one new V53 setting per source entry, keeping the order. For example, two
        ' source settings produce entries 0 and 1, taken from source indices 0 and 1. An empty
        ' source makes the upper bound -1, so the loop is skipped and an empty collection comes
        ' back.
        Dim index As Integer = 0
        Dim newList As CWeeklyTimerSettingCollection
        newList = New CWeeklyTimerSettingCollection()

        For index = 0 To sourceList.Count() - 1
            Dim task As CWeeklyTimerSetting
            ' Each setting is newly created, so no setting object is shared with a previous
            ' destination list.
            task = New CWeeklyTimerSetting()

            With task
                'Starndard Parameter
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week

                ' The on and off times are written into the OnTime and OffTime objects the new
                ' setting holds. Enable, GMT direction, hour and minute are each copied unchanged.
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With

            End With

            newList.Add(task)

        Next

        Return newList
    End Function

    ''' <summary>
    ''' CLunchTimeの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' 新しいオブジェクトの生成
        If dest Is Nothing Then
            ' As in ConvertItem, an existing destination is updated in place, and a Nothing one is
            ' created here and written back through ByRef.
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        With dest
            'Standard Parameter
            .IsEnable = source.IsEnable
            ' Both time points go into the OnTime and OffTime objects already on dest; no new time
            ' objects are made.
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
    ''' COverTimeの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        ' 新しいオブジェクトの生成
        If dest Is Nothing Then
            ' A new destination is created only when the caller passes Nothing; otherwise the
            ' caller's object is modified.
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            'Standard Parameter
            .IsEnable = source.IsEnable
            ' The password value is copied as is, with no transformation, together with its enable
            ' flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class


End Namespace
