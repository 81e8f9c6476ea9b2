' Copies admin timer settings from the V51 data objects into the matching V5211 objects, field by
' field, with no value changed. ConvertList builds a fresh collection holding one new timer per
' source entry, in source order. ConvertLunchTime and ConvertOverTime fill a destination supplied
' by the caller, create it when it is Nothing, and return that same object. Enable flags, week,
' GMT direction, hour, minute and password are all assigned as they stand. The methods share no
' state and can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports psaplust51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports psaplust5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V51tov5211.Admin

  Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert liste von weekly Timers
    ''' </summary>
    ''' <param name="sourceList">die Liste</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
      '-- Variables
      Dim ixWeeklyTimer% = 0
      ' The result is always a new collection, so an empty source gives an empty list; a Nothing
      ' sourceList fails at the Count access in the loop bound.
      Dim resultList As New CWeeklyTimerSettingCollection
      Dim weeklyTimer As CWeeklyTimerSetting

      '-- Process
      For ixWeeklyTimer = 0 To sourceList.Count - 1
        ' A new object is made on each pass so that every list slot holds its own timer; reusing
        ' one instance would leave every slot pointing at the last timer copied.
        weeklyTimer = New CWeeklyTimerSetting
        With weeklyTimer
          .IsEnable = sourceList(ixWeeklyTimer).IsEnable
          .Week = sourceList(ixWeeklyTimer).Week
          ' OnTime and OffTime are written through a nested With, so they must already exist on a
          ' newly constructed CWeeklyTimerSetting, and the matching source parts must be non-null.
          With .OnTime
            .Enable = sourceList(ixWeeklyTimer).OnTime.Enable
            .GmtDirection = sourceList(ixWeeklyTimer).OnTime.GmtDirection
            .Hour = sourceList(ixWeeklyTimer).OnTime.Hour
            .Minute = sourceList(ixWeeklyTimer).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList(ixWeeklyTimer).OffTime.Enable
            .GmtDirection = sourceList(ixWeeklyTimer).OffTime.GmtDirection
            .Hour = sourceList(ixWeeklyTimer).OffTime.Hour
            .Minute = sourceList(ixWeeklyTimer).OffTime.Minute
          End With
        End With
        resultList.Add(weeklyTimer)
      Next ixWeeklyTimer
      Return resultList
    End Function
    ''' <summary>
    ''' Convert LunchTime
    ''' </summary>
    ''' <param name="source">die Quellen</param>
    ''' <param name="dest">das Ziel</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
      ' Because dest is ByRef, a Nothing argument is replaced by a new CLunchTime that the
      ' caller's variable also receives; otherwise the caller's existing object is overwritten in
      ' place and returned.
      If dest Is Nothing Then dest = New CLunchTime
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
    ''' Convert OverTime
    ''' </summary>
    ''' <param name="source">die Quellen</param>
    ''' <param name="dest">das Ziel</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
      ' Follows the same ByRef pattern as ConvertLunchTime; the password and its enable flag are
      ' copied verbatim, with no conversion.
      If dest Is Nothing Then dest = New COverTime
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With
      Return dest
    End Function
  End Class
End Namespace
