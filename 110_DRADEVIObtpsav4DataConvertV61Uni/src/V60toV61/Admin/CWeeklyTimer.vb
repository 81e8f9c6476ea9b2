' Converts a V60 weekly timer setting into its V61 counterpart by copying the values field by
' field. ConvertItem is the entry point. It fills the caller's V61 object, creating it when
' Nothing, and rebuilds the weekly schedule list through ConvertList. It then passes the
' lunch-time and over-time sub-objects to ConvertLunchTime and ConvertOverTime, which use the same
' fill-or-create pattern. None of the converters checks the source for Nothing, so the source
' object and every nested member they read must be set.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Namespace V60toV61.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' V60 CWeeklyTimer -> V61 CWeeklyTimer
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">[in,out]取得後のCWeeklyTimer</param>
        ''' <returns>取得後のCWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef. When the caller passes Nothing, the new object is written back to the
            ' caller's variable as well as returned. An existing object is updated in place and
            ' keeps any V61 members this method does not set.
            If (dest Is Nothing) Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Count is read directly, so WeeklyTimerSettingList must not be Nothing. Both
                ' branches give dest a fresh collection, so any entries already in dest's list are
                ' discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Because the property is passed ByRef, ConvertLunchTime can create the sub-object
                ' when dest.LunchTime is Nothing. The result is also assigned back, so the
                ' property holds the converted object in either case; the over-time line below
                ' works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Unlike LunchTime and OverTime, Permission is not created here, so
                ' dest.Permission must already be non-Nothing when this block runs.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' V60 CWeeklyTimerSettingCollection -> V61 CWeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="sourceList">取得元</param>
        ''' <returns>取得後のCWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V61 collection holding one new entry per source entry, in the same
            ' order. For an empty source, the bound 0 To -1 runs no iterations and an empty
            ' collection is returned. For example, 3 source entries give i = 0, 1, 2 and a result
            ' with Count 3.
            ConvertList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim i As Integer = 0
            Dim _outparameter As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1 Step 1
                _outparameter = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With _outparameter
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled on a freshly constructed setting, so this
                    ' relies on the V61 constructor having created both sub-objects.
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
                ConvertList.Add(_outparameter)
            Next
        End Function
        ''' <summary>
        ''' V60 CWeeklyTimer.CLunchTime -> V61 CWeeklyTimer.CLunchTime
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">[in,out]取得後のCLunchTime</param>
        ''' <returns>取得後のCLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same fill-or-create rule as ConvertItem. A Nothing dest is replaced by a
            ' new CLunchTime, which is also written back through the ByRef parameter.
            If (dest Is Nothing) Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' V60 CWeeklyTimer.COverTime -> V61 CWeeklyTimer.COverTime
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">[in,out]取得後のCOverTime</param>
        ''' <returns>取得後のCOverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password value is copied unchanged, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
