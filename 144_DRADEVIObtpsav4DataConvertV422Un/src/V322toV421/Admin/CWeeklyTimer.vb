' Converts the V322 weekly timer settings into the V421 form. ConvertItem fills the destination,
' hands the per-day setting list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime, then copies the permission flags directly. Each helper
' that takes a ByRef destination creates it when it is Nothing, fills it in place and returns it,
' so a caller can pass in and store back the same property. Field values are copied unchanged; no
' time or flag is translated.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter


Namespace V322toV421.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
                            ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer


            ' A Nothing destination is replaced by a new object, which the ByRef parameter hands
            ' back to the caller as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                'Weekly Timer Setting List
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Either branch replaces the destination's list outright, so settings already
                    ' held in dest are discarded rather than merged.
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime and OverTime objects are passed as destinations, so they
                ' are reused when present and only created when missing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'Permission
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh V421 collection with one new setting per source entry, in source order;
        ''' an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim j As Integer = 0
            Dim objRet As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objChild As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For j = 0 To source.Count - 1
                objChild = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objChild
                    .IsEnable = source(j).IsEnable
                    .Week = source(j).Week
                    'OnTime
                    With .OnTime
                        .Enable = source(j).OnTime.Enable
                        .GmtDirection = source(j).OnTime.GmtDirection
                        .Hour = source(j).OnTime.Hour
                        .Minute = source(j).OnTime.Minute
                    End With
                    'OffTime
                    With .OffTime
                        .Enable = source(j).OffTime.Enable
                        .GmtDirection = source(j).OffTime.GmtDirection
                        .Hour = source(j).OffTime.Hour
                        .Minute = source(j).OffTime.Minute
                    End With
                End With
                ' Each iteration makes its own objChild, so entries in the result never share an
                ' instance.
                objRet.Add(objChild)
            Next j

            Return objRet
        End Function

        ''' <summary>
        ''' Hour, minute and GMT direction are copied as they are; for example, an OnTime of 12:00
        ''' stays 12:00 with the same direction.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                   ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied exactly as stored in the V322
                ' object.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class

End Namespace
