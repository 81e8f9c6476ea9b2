' Converts the weekly timer settings of one admin-setting data model into the matching objects of
' another model, field by field. ConvertItem drives the conversion. It fills a destination that
' the caller supplies or that it creates, and hands the day list to ConvertList. It hands the
' lunch block to ConvertLunchTime and the overtime block to ConvertOverTime, then copies the
' permission flags itself. All methods are shared and keep no state of their own, and none of them
' writes to the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Common

Namespace V66stoV612.Admin
  ''' <summary>
  ''' WeeklyTimer設定類
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CWeeklyTimer
    ''' <summary>
    ''' Sourceデータのクラスを変換してDestinationにより返す。
    ''' </summary>
    ''' <param name="source">値をコピーされるクラスオブジェクト</param>
    ''' <param name="dest">Nothingの場合自動的に生成された新Instance</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

      ' dest is ByRef, so when the caller passes Nothing the new instance also replaces the
      ' caller's variable, and that same object is returned.
      If dest Is Nothing Then
        dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        .IsEnable = source.IsEnable

        ' Both branches install a new collection, so any list dest already held is discarded
        ' rather than merged. An empty source yields an empty collection, not Nothing.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' .LunchTime is passed ByRef, and VB copies a property argument back after the call. An
        ' existing sub-object is therefore updated in place and a missing one is created; the
        ' returned reference is then assigned as well.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Permission is written in place without a null check, so dest must already hold a
        ' Permission object by this point.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest

    End Function

    ''' <summary>
    ''' WeeklyTimerSettingList変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>新Instance</remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim loop1 As Integer = 0

      Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim destTimerSetting As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      ' Entries are converted in source order, so index n of the result matches index n of the
      ' source. A Count of 0 skips the loop and returns an empty list.
      For loop1 = 0 To sourceList.Count - 1

        '値を設定したインスタンスを用意
        destTimerSetting = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Each entry is a fresh object. OnTime and OffTime are filled in place, which relies on
        ' the new setting already holding both sub-objects.
        With destTimerSetting
          .IsEnable = sourceList.Item(loop1).IsEnable
          .Week = sourceList.Item(loop1).Week
          With .OnTime
            .Enable = sourceList.Item(loop1).OnTime.Enable
            .GmtDirection = sourceList.Item(loop1).OnTime.GmtDirection
            .Hour = sourceList.Item(loop1).OnTime.Hour
            .Minute = sourceList.Item(loop1).OnTime.Minute
          End With

          With .OffTime
            .Enable = sourceList.Item(loop1).OffTime.Enable
            .GmtDirection = sourceList.Item(loop1).OffTime.GmtDirection
            .Hour = sourceList.Item(loop1).OffTime.Hour
            .Minute = sourceList.Item(loop1).OffTime.Minute
          End With
        End With

        destList.Add(destTimerSetting)

      Next

      Return destList

    End Function

    ''' <summary>
    ''' LunchTime変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(
      ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime,
       ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
      As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' This follows the same ByRef pattern as ConvertItem: a Nothing dest is replaced by a new
      ' instance that the caller also receives.
      If dest Is Nothing Then
        dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If

      With dest
        .IsEnable = source.IsEnable

        ' OnTime and OffTime are copied member by member into the destination's existing
        ' sub-objects rather than swapped by reference.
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
    ''' OverTime変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(
        ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime,
        ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      ' The password and its enable flag are copied unchanged, with no transformation between the
      ' two models.
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest

    End Function
  End Class
End Namespace
