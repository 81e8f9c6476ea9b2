' Copies a weekly timer admin setting from the V51 data objects into the V60 data objects, field
' by field. ConvertItem drives the work: it fills or creates the destination and builds a fresh
' list of per-day settings through ConvertList. It hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime, passing the destination's current sub-objects so they are
' filled in place when present. Each converter creates its target only when given Nothing, and
' through the ByRef parameter the caller sees a newly created object as well as getting it back as
' the return value.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V51toV60.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Reads source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission members
        ''' without Nothing checks, so all of them must be set; the returned object is the same one
        ''' left in dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' ConvertList would also return an empty collection for zero items, so both
                ' branches end with a fresh list that replaces, rather than merges into, whatever
                ' dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the destination's own LunchTime lets the converter reuse it or create
                ' one when it is Nothing; assigning the result back keeps a newly created object,
                ' and OverTime on the next line works the same way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Only the FaxPrint and PcPrint flags are carried over, and Permission on dest is
                ' written into rather than created, so it must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V60 collection with one item per source entry in the same order; an empty
        ''' source gives an empty collection. OnTime and OffTime of each new item are written into
        ''' directly, not created here, and each source entry and its two time parts are read
        ''' without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim I As Int32 = 0
            Dim oDataObjectList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For I = 0 To sourceList.Count - 1
                ' A new item on every pass keeps the entries from sharing one object inside the
                ' collection.
                item = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


                With item
                    .IsEnable = sourceList(I).IsEnable
                    .Week = sourceList(I).Week
                    With .OnTime
                        .Enable = sourceList(I).OnTime.Enable
                        .GmtDirection = sourceList(I).OnTime.GmtDirection
                        .Hour = sourceList(I).OnTime.Hour
                        .Minute = sourceList(I).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(I).OffTime.Enable
                        .GmtDirection = sourceList(I).OffTime.GmtDirection
                        .Hour = sourceList(I).OffTime.Hour
                        .Minute = sourceList(I).OffTime.Minute
                    End With
                End With
                oDataObjectList.Add(item)
            Next
            Return oDataObjectList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both time parts (enable, GmtDirection, hour, minute) into
        ''' dest, creating it only when Nothing, and returns that same object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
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

        ''' <summary>
        ''' Copies the enable flag, the password text and the password-enable flag unchanged into
        ''' dest, creating it only when Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
