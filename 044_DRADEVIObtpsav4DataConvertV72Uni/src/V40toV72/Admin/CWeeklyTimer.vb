' Converts V40 weekly timer settings, lunch time, overtime and print permission into the V72
' structure. ConvertItem fills or creates the V72 object and replaces its weekly list with one
' built by ConvertList. It hands the existing LunchTime and OverTime sub-objects to their own
' converters, which fill them in place, or create them when absent, and return them for
' reassignment. The permission flags are written straight into the Permission object on dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V40toV72.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list still yields a non-null empty collection. In both branches
                ' the previous weekly list on dest is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current sub-object is passed ByRef and the return value is assigned back, so
                ' a Nothing LunchTime or OverTime on dest ends up as a newly created object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so it must already exist on dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iCount As Integer = 0
            Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' One V72 setting is built for each source entry, in index order. Each copies the
            ' enable flag, the week value, and the on and off times with their GMT direction.
            For iCount = 0 To source.Count - 1
                ' Declared with New inside the loop, so each iteration adds a separate object
                ' rather than reusing one.
                Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = source(iCount).IsEnable
                dest.Week = source(iCount).Week

                With dest
                    With .OnTime
                        .Enable = source(iCount).OnTime.Enable
                        .GmtDirection = source(iCount).OnTime.GmtDirection
                        .Hour = source(iCount).OnTime.Hour
                        .Minute = source(iCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(iCount).OffTime.Enable
                        .GmtDirection = source(iCount).OffTime.GmtDirection
                        .Hour = source(iCount).OffTime.Hour
                        .Minute = source(iCount).OffTime.Minute
                    End With
                End With

                destCollection.Add(dest)
            Next

            Return destCollection
        End Function

        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A Nothing dest is replaced by a new object. OnTime and OffTime themselves are not
            ' created here and must exist on it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag, the password and the password enable flag are copied; anything
            ' else on an existing dest is left untouched.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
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
