' Converts the weekly power timer settings from V71 to V66s. ConvertItem is the entry point: it
' copies the enable flag and permissions itself. It delegates the per-day schedule to ConvertList
' and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Each helper that
' takes dest by reference fills an existing object in place, or creates one when it is Nothing, so
' callers may pass either. Times are copied field for field, with no change to hour, minute or GMT
' direction.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting
Namespace V71toV66s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert item from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="source">Source device data in v6.9.</param>
        ''' <param name="dest">Device data in v6.6s.</param>
        ''' <returns>Converted item in v6.6s.</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer) _
         As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing Nothing is allowed, and the new object is also written back to the caller
            ' through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest


                .IsEnable = source.IsEnable
                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches replace dest's schedule list outright, so any entries already
                    ' on it are dropped. The empty case simply yields a new empty collection
                    ' instead of calling ConvertList.
                    .WeeklyTimerSettingList = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                'OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'permission
                With .Permission
                    ' Only the fax-print and PC-print permissions are carried over.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' convert the WeeklyTimerSetting.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a brand-new collection, so the result never shares items with dest. Each V71
            ' entry becomes one new V66s entry at the same position.
            Dim oWeeklyTimerSettingCollection As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim oWeeklyTimerSetting As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim i As Integer = 0

            oWeeklyTimerSettingCollection = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1
                ' Example: a source list of seven days yields seven new entries with Week and the
                ' on and off times copied unchanged. An on time of 8:30 stays Hour 8, Minute 30.
                oWeeklyTimerSetting = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With oWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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

                oWeeklyTimerSettingCollection.Add(oWeeklyTimerSetting)

            Next i

            ' An empty input returns an empty collection, though ConvertItem never calls this
            ' method with one.
            Return oWeeklyTimerSettingCollection

        End Function

        ''' <summary>
        ''' Convert this lunch time item from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="source">Source device data in v6.9.</param>
        ''' <returns>Converted item in v6.6s.</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time keeps its own enable flag plus an on/off time pair, each copied with the
            ' same four fields as the weekly entries.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert this OverTime from v6.9 to v6.6s.
        ''' </summary>
        ''' <param name="source">Source device data in v6.9.</param>
        ''' <returns>Converted item in v6.6s.</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime) _
         As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime password and its enable flag are copied as stored, with no re-encoding
            ' between versions.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime()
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
