' Converts a weekly on/off timer setting from V53 data objects into V31 data objects. ConvertItem
' fills a caller-supplied or new V31 timer and passes the schedule entries to ConvertList. It
' passes the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, and copies the
' print permissions itself. Values are copied unchanged with no range checks. Source objects and
' their nested parts are read without null checks, so they must be present.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53


Namespace V53toV31.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest and also returns it. When dest is Nothing, a new V31 timer is created and,
        ''' because dest is ByRef, the caller's variable is set to it. Otherwise the caller's object
        ''' is updated in place and keeps any field this method does not write.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
            , ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is replaced, never merged. An empty source yields a fresh
                ' empty collection. A source of three entries yields a new collection of three
                ' converted entries, dropping the list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef, so ConvertLunchTime reuses it when
                ' present or creates one when it is Nothing. Assigning the result as well stores
                ' the object either way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds rather than replaced,
                ' so dest.Permission must not be Nothing.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Int32 = 0

            Dim destList As New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Entries are converted in source order, one new V31 setting each. A zero count makes
            ' the loop run from 0 To -1, which is no times, and an empty collection is returned.
            For index = 0 To sourceList.Count - 1
                Dim Dest As New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With Dest
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' OnTime and OffTime of the new setting are filled in place, so the V31
                    ' setting must already hold both objects after construction.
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

                destList.Add(Dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing, overwrites its enable flag and both on and off times
        ''' field by field, and returns it. An existing dest keeps its identity.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
            ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Creates dest when it is Nothing, copies the enable flag, password and password-enable
        ''' flag unchanged, and returns it.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
            ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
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
