' Copies a weekly timer admin setting from the V51 data objects into the matching V66 objects.
' ConvertItem is the entry point. It fills the destination, or creates one when none is given, and
' builds a fresh timer-setting collection through ConvertList. It then hands the destination's
' existing lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime, which fill
' them or create them and return them. None of the methods checks the source or its nested parts
' for Nothing, so these must all be present.
Namespace V51toV66.Admin
	Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

      ' A caller may pass Nothing to get a new object; because dest is ByRef, the caller's
      ' variable then refers to the same new object that is returned.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        .IsEnable = source.IsEnable
        ' An empty source list yields a new empty collection instead of reusing the destination's
        ' old one, so earlier entries are discarded in both branches; ConvertList would give the
        ' same empty result.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' The current LunchTime is filled if present or replaced by a new object if Nothing, and
        ' the returned object is assigned back to the property; OverTime below works the same way.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is not created here, so the V66 object must already hold a Permission
        ' instance; only its two print flags are copied.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest

    End Function


    ''' <summary>
    ''' Builds a new V66 collection with one new setting per source entry, in source order. For each
    ''' entry, the on and off times are copied field by field (Enable, GmtDirection, Hour, Minute)
    ''' into the OnTime and OffTime objects that the new setting must already hold.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim counter As Integer = 0
      Dim item As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      Dim list As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      ' For a count of 3 the loop runs with counter 0, 1 and 2; for a count of zero it does not
      ' run and an empty collection is returned.
      For counter = 0 To sourceList.Count - 1
        item = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With item
          .IsEnable = sourceList.Item(counter).IsEnable
          .Week = sourceList.Item(counter).Week
          With .OnTime
            .Enable = sourceList.Item(counter).OnTime.Enable
            .GmtDirection = sourceList.Item(counter).OnTime.GmtDirection
            .Hour = sourceList.Item(counter).OnTime.Hour
            .Minute = sourceList.Item(counter).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList.Item(counter).OffTime.Enable
            .GmtDirection = sourceList.Item(counter).OffTime.GmtDirection
            .Hour = sourceList.Item(counter).OffTime.Hour
            .Minute = sourceList.Item(counter).OffTime.Minute
          End With
        End With
        list.Add(item)
      Next counter
      Return list
    End Function

    ''' <summary>
    ''' Fills the lunch-time on and off times with the same four fields as the weekly entries;
    ''' passing Nothing for dest creates a new object, which the caller also receives through the
    ''' ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime enable flag and its password settings unchanged, creating the
    ''' destination when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
