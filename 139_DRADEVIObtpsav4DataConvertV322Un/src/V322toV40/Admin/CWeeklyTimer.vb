' Converts a V322 weekly timer into the V40 shape by copying values field by field. ConvertItem
' drives the work. It copies the top-level flag, hands the schedule entries to ConvertList and the
' lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then copies the two
' permission flags in place. Each helper fills the V40 object it is given, or creates one when
' given Nothing, and returns it, so the helpers can also be called on their own. No state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V322toV40.Admin
    ''' <summary>
    ''' Converts the V322 weekly timer to V40 field by field. The source and each of its nested
    ''' objects must not be Nothing.
    ''' </summary>
    Public Class CWeeklyTimer

#Region " ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new timer as well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a fresh collection, so any entries already on a passed
                ' dest are dropped rather than merged. An empty source just yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime goes in ByRef and the result is assigned back. An
                ' existing lunch-time object is therefore filled in place, while a missing one is
                ' created and stored on dest. OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission
                With .Permission
                    ' Permission is updated in place and never created here, so dest.Permission
                    ' must already exist. Only the fax print and PC print flags are carried over.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V40 entry for each source entry in the same order, copying the enable flag,
        ''' day, and both on and off times. For example, three source entries give three entries at
        ''' indexes 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim mCount As Integer = 0
            Dim objV23WeeklyTimerSettingCollection As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim objV20WeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are read by index, so source position i becomes destination position i. A
            ' source count of zero skips the loop and returns an empty collection.
            For mCount = 0 To objV20WeeklyTimerSettingCollection.Count - 1
                objV20WeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With objV20WeeklyTimerSetting
                    .IsEnable = objV20WeeklyTimerSettingCollection(mCount).IsEnable
                    .Week = objV20WeeklyTimerSettingCollection(mCount).Week
                    With .OnTime
                        ' OnTime and OffTime on the new entry are filled in place, so this relies
                        ' on the V40 entry's constructor creating both time objects.
                        .Enable = objV20WeeklyTimerSettingCollection(mCount).OnTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection(mCount).OnTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection(mCount).OnTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection(mCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = objV20WeeklyTimerSettingCollection(mCount).OffTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection(mCount).OffTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection(mCount).OffTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection(mCount).OffTime.Minute
                    End With

                End With

                objV23WeeklyTimerSettingCollection.Add(objV20WeeklyTimerSetting)

            Next

            Return objV23WeeklyTimerSettingCollection
        End Function

        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef objV23LunchTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Like ConvertItem, a Nothing destination is replaced by a new object, which the
            ' caller also receives through the ByRef argument.
            If objV23LunchTime Is Nothing Then
                objV23LunchTime = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With objV23LunchTime
                ' Both time blocks carry the GMT direction along with hour and minute, so each
                ' time is copied exactly as stored, with no time-zone shift applied.
                .IsEnable = objV20LunchTime.IsEnable
                With .OnTime
                    .Enable = objV20LunchTime.OnTime.Enable
                    .GmtDirection = objV20LunchTime.OnTime.GmtDirection
                    .Hour = objV20LunchTime.OnTime.Hour
                    .Minute = objV20LunchTime.OnTime.Minute
                End With

                With .OffTime
                    .Enable = objV20LunchTime.OffTime.Enable
                    .GmtDirection = objV20LunchTime.OffTime.GmtDirection
                    .Hour = objV20LunchTime.OffTime.Hour
                    .Minute = objV20LunchTime.OffTime.Minute
                End With
            End With

            Return objV23LunchTime
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                      ByRef objV23OverTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If objV23OverTime Is Nothing Then
                objV23OverTime = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With objV23OverTime
                .IsEnable = objV20OverTime.IsEnable
                ' The overtime password is copied as is, alongside the flag that says whether a
                ' password is in use.
                .Password = objV20OverTime.Password
                .IsPasswordEnable = objV20OverTime.IsPasswordEnable
            End With

            Return objV23OverTime
        End Function

#End Region

    End Class
End Namespace
