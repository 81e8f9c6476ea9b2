' Copies a V53 weekly-timer admin setting into the V512s object of the same shape, field by field
' with no value changed. ConvertItem fills the destination's flags and rebuilds the per-day
' schedule list through ConvertList. It then passes the destination's current LunchTime and
' OverTime objects to ConvertLunchTime and ConvertOverTime, which fill them in place. Each method
' creates its destination when given Nothing and returns it. Nested parts such as OnTime, OffTime
' and Permission are written into without being created, and no source part is checked for
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53tov512s.Common.CCommon

Namespace V53tov512s.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef, so a caller passing a Nothing variable gets the new object back in that
    ''' variable as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

        '格納先がない場合は、newする
        If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable

            ' Either branch replaces the destination's list outright, so entries it already held
            ' are dropped rather than merged. An empty source gives an empty list, the same as
            ' ConvertList would return.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime is passed in so it is reused. Only when it is Nothing does
            ' ConvertLunchTime create one, and the assignment stores the result back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so the destination must already hold one.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function


    ' 週間タイマー設定 Collection
    Public Shared Function ConvertList(sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim destList As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' With a Count of 0 the loop does not run and an empty collection is returned.
        For i = 0 To sourceList.Count - 1

            ' A fresh setting is built for each source entry in source order, so no destination
            ' entry is reused.
            Dim dest As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With dest
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' OnTime and OffTime are written into as found on the new setting, so its
                ' constructor must supply them.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With         ' End:に設定オブジェクト作成

                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection()
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With         ' End:に設定オブジェクト作成

            End With         ' カレント要素に設定オブジェクト作成


            ' 格納する
            destList.Add(dest)

        Next i

        Return destList

    End Function


    ' AutoLunchTime設定 Collection
    Public Shared Function ConvertLunchTime(source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' 格納先がない場合は、newする
        If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
                .GmtDirection = source.OffTime.GmtDirection()
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

        End With

        Return dest

    End Function


    ' OverTime設定 Collection
    Public Shared Function ConvertOverTime(source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied unchanged together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function


End Class
End Namespace
