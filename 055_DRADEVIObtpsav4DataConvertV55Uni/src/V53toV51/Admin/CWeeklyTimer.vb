' Copies a device's weekly timer settings from the V53 data model into the V51 model, field by
' field. ConvertItem is the entry point. It fills or creates the V51 object, then delegates to
' ConvertList for the per-day schedule entries, ConvertLunchTime for the lunch window and
' ConvertOverTime for the overtime password settings. Lunch and overtime pass the sub-objects that
' dest already holds, so existing V51 objects are updated in place and are only created when
' missing. The schedule list is always replaced by a new collection rather than merged.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V53toV51.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' When dest is Nothing, a new V51 object is created and, because dest is ByRef, it is also
        ''' written back to the caller's variable. The same object is returned, so callers can use
        ''' either the argument or the return value. Every member read on source must be non-Nothing
        ''' or a NullReferenceException is raised.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a fresh collection: an empty source yields an empty V51
                ' collection, and a non-empty one yields converted copies. Any entries dest held
                ' before are discarded.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The result is assigned back because each helper may create a new object when
                ' dest's existing member is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '許可設定のプロパティはパラメータを初期化しないので、それぞれ代入する形に
                With .Permission
                    ' Only these two permission flags are carried over; any other members of
                    ' dest.Permission keep the values they already had.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds a new V51 collection with one new setting per source entry, in the same order, so
        ''' source index i becomes destination index i. A zero-count source gives an empty
        ''' collection. A Nothing sourceList throws on Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimerCollection As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            WeeklyTimerCollection = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimer As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1

                WeeklyTimer = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeeklyTimer
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    'On・Off時
                    With .OnTime
                        ' Enable, GmtDirection, Hour and Minute are copied unchanged, with no
                        ' range check or time-zone adjustment, for both the on time and the off
                        ' time.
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

                ' Each iteration creates its own CWeeklyTimerSetting, so entries in the result are
                ' separate objects and do not share state with each other.
                WeeklyTimerCollection.Add(WeeklyTimer)
            Next

            Return WeeklyTimerCollection
        End Function

        ''' <summary>
        ''' Follows the same create-if-Nothing, ByRef pattern as ConvertItem. It copies the enable
        ''' flag and the on and off times member by member into dest's existing OnTime and OffTime
        ''' objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                'On・Off時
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
        ''' Copies the overtime enable flag and the password pair into dest, creating dest first
        ''' when it is Nothing. The password is copied as is, with its own enable flag, and no
        ''' transformation is applied.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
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
