' Converts a V51 weekly-timer admin setting into its V611 counterpart by copying it field by
' field, with no values changed. ConvertItem is the entry point. It creates the destination if the
' caller passes Nothing, then rebuilds the per-day schedule list through ConvertList. It fills
' lunch time and overtime through ConvertLunchTime and ConvertOverTime, handing them the
' destination's current sub-objects so those objects are reused when present. Nested parts such as
' Permission, OnTime and OffTime are written into objects the V611 instances already hold, so
' those V611 types must create them themselves.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace V51toV611.Admin
Public Class CWeeklyTimer

#Region " Method "

    ''' <summary>
    ''' 클래스 변환
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <returns dest></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

        'new instance
        If IsNothing(dest) = True Then
            ' Because dest is ByRef, the caller's own variable also receives this new instance,
            ' not just the return value.
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        'shallow copy
        With dest
            .IsEnable = source.IsEnable

            ' Both branches replace any list dest already held with a brand-new collection.
            ' ConvertList on an empty source would also return an empty collection, so the result
            ' is the same either way.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the current .LunchTime lets ConvertLunchTime update it in place when it
            ' exists, or create one when it is Nothing. The returned object is then stored back on
            ' dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' No Permission instance is created here, so dest.Permission must already be non-null
            ' before its two print flags are copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 클래스 변환
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns destList></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        ' A new collection is returned on every call, so the result never shares a list with the
        ' source or with the previous destination.
        Dim destList As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim setting As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' With a zero-count source the loop body never runs and an empty collection is returned.
        For index = 0 To sourceList.Count - 1
            ' A fresh setting per source entry keeps every destination entry independent of the
            ' others.
            setting = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week

                ' OnTime and OffTime are filled in place, which assumes each new
                ' CWeeklyTimerSetting already holds these two objects.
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

            ' Entries are appended in source order, so source entry i becomes destination entry i.
            destList.Add(setting)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' 클래스 변환
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns dest></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'new instance
        If IsNothing(dest) = True Then
            ' Same ByRef rule as ConvertItem: a Nothing argument is replaced and the caller sees
            ' the new object.
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        'shallow copy
        With dest
            .IsEnable = source.IsEnable

            ' OnTime and OffTime are written into dest's existing sub-objects, so those must not
            ' be Nothing.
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
    ''' 클래스 변환
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns dest></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

        'new instance
        If IsNothing(dest) = True Then
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        'shallow copy
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over unchanged, together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
