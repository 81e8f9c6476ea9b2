' Copies a V66 weekly timer setting into the V50 model. ConvertItem fills the top-level object,
' hands the per-day schedule list to ConvertList, and hands the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. Each method with a ByRef dest reuses the object the caller
' passes and creates one only when it is Nothing, so an existing V50 object can be updated in
' place. The schedule list, by contrast, is always a new collection. Values are copied unchanged,
' with no renaming or remapping between versions.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Namespace V66toV50.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' ウィークリータイマー [マシン設定２]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V50.Device.AdminSetting.Permanent.CWeeklyTimer) As V50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Creating the object here and writing it back through ByRef points the caller's
            ' variable at the new instance, not only the return value.
            If dest Is Nothing Then
                dest = New V50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' The list property is replaced in both branches, so schedule entries already on a
                ' reused dest are dropped; an empty source simply yields an empty V50 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The property is passed ByRef, which VB copies in and writes back, so an existing
                ' LunchTime object on dest is filled in place and a new one is made only if it was
                ' Nothing; OverTime works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, into the Permission object dest already
                ' holds, so that object must exist before this point.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V50 collection with one entry per source entry in the same order; for three
        ''' source items the loop visits indices 0, 1 and 2 and appends three settings.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _index As Integer = 0
            Dim tmp As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For _index = 0 To sourceList.Count - 1 Step 1
                Dim dat As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dat
                    .IsEnable = sourceList.Item(_index).IsEnable
                    .Week = sourceList.Item(_index).Week
                    ' OnTime and OffTime are written into sub-objects of the freshly constructed
                    ' setting, so the V50 constructor must supply them; hour and minute pass
                    ' through as is, so 8 and 30 stay 8:30.
                    With .OnTime
                        .Enable = sourceList.Item(_index).OnTime.Enable
                        .GmtDirection = sourceList.Item(_index).OnTime.GmtDirection
                        .Hour = sourceList.Item(_index).OnTime.Hour
                        .Minute = sourceList.Item(_index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(_index).OffTime.Enable
                        .GmtDirection = sourceList.Item(_index).OffTime.GmtDirection
                        .Hour = sourceList.Item(_index).OffTime.Hour
                        .Minute = sourceList.Item(_index).OffTime.Minute
                    End With
                End With
                tmp.Add(dat)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' 昼休み [マシン設定２]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The OnTime and OffTime sub-objects of dest are overwritten field by field rather
            ' than replaced.
            If dest Is Nothing Then
                dest = New V50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 残業 [マシン設定２]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.COverTime) As V50.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V50.Device.AdminSetting.Permanent.Parameter.COverTime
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
