' Converts v50 weekly timer settings into the v30 model. ConvertItem creates the destination when
' needed and rebuilds its timer setting list through ConvertList. It passes dest's current
' lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime, which fill them in
' place or create them when they are missing. All values are copied unchanged, with no validation
' or mapping.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V50toV30.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a new object created here also becomes the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Both branches replace dest's list with a new collection, so settings already in
                ' dest are discarded. An empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's existing LunchTime lets the helper fill it in place. Whatever
                ' object the helper returns is then stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission fields are copied into dest's existing object rather than replacing
                ' it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates a new collection holding one new entry per source entry, kept in source order; 2
        ''' source entries give entries at indexes 0 and 1.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                          ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intIndex As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For intIndex = 0 To sourceList.Count - 1

                ' Each iteration allocates its own item, so no two entries share an object.
                item = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With item
                    .IsEnable = sourceList(intIndex).IsEnable
                    .Week = sourceList(intIndex).Week

                    ' The on and off times of the new item are copied field by field, including
                    ' GmtDirection, Hour and Minute, with no range checks.
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With
                End With

                destList.Add(item)
            Next


            Return destList
        End Function


        ''' <summary>
        ''' Creates dest when it is Nothing, then copies the enable flag and both on and off times
        ''' into it one field at a time.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                               ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

            ' dest is both updated ByRef and returned, so ConvertItem can assign the result
            ' directly to its property.
            Return dest
        End Function


        ''' <summary>
        ''' The overtime flag, Password and IsPasswordEnable are copied as they are; the password is
        ''' not altered.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                                              ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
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
