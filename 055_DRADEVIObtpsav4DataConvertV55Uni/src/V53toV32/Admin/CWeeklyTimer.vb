' Converts a V53 weekly timer administration setting into its V32 counterpart. ConvertItem is the
' entry point: it fills the caller's destination, creating one when it is Nothing, and rebuilds
' the timer setting list through ConvertList. It hands the lunch-time and over-time sub-objects to
' ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern. Every field
' is copied value for value with no translation, so each V32 field receives the V53 value
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace V53toV32.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As _
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes Nothing the new object is also written back to
        ' the caller's variable, and that same object is returned at the end.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable

            ' The list is always replaced, never merged. An empty source yields a fresh empty V32
            ' collection and drops whatever dest held. source.WeeklyTimerSettingList must not be
            ' Nothing, because Count is read directly.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New _
                    bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' A non-empty list goes through ConvertList, which starts from a new collection,
                ' so dest never shares the source's collection object.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing sub-object is passed ByRef. A Nothing LunchTime is created by the
            ' callee, while an existing one is filled in place, and the result is assigned back
            ' either way. The same holds for OverTime on the next line.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is updated in place rather than replaced, so dest.Permission must already
            ' exist. Only the fax and PC print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V32 collection with one new setting per source entry, keeping the source index
    ''' order. A source with zero entries gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer
        Dim obj As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        i = 0

        Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            ' Each entry gets its own new object. Its OnTime and OffTime are written into rather
            ' than assigned, so they must already exist once the object is constructed.
            obj = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With obj
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            destList.Add(obj)
        Next

        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' This is the same fill-or-create contract as ConvertItem: only a Nothing dest gets a new
        ' object, and the ByRef argument then refers to it. On and off times are copied field by
        ' field into dest's existing time objects.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Only IsEnable, the password and its enable flag are set here. Nothing else on dest is
        ' changed, and the password is copied as given.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
