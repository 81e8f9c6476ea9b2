' Copies a V52 weekly-timer admin setting into the V55 object model, field by field. ConvertItem
' is the entry point. It fills or creates the destination and builds a new V55 schedule list
' through ConvertList. It then hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which write into the destination's existing sub-objects when they are present.
' Nested time and permission objects on the destination are written through rather than created,
' so they must already exist on whatever object is passed in or constructed. The source is only
' read.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Common

Namespace V52toV55.Admin
  ''' <summary>
  ''' ウィークリータイマ
  ''' </summary>
  Public Class CWeeklyTimer

#Region "Convert Item"
    ''' <summary>
    ''' クラス情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
      ' Because dest is ByRef, a Nothing argument is replaced by a new instance and the caller's
      ' variable ends up pointing at it. A non-null dest is updated in place and returned.
      If dest Is Nothing Then
        dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      With dest
        '項目を変換して下さい。
        .IsEnable = source.IsEnable
        ' Either branch gives dest a fresh collection, so any schedule entries dest held before
        ' are dropped. The V55 list also never shares instances with the V52 list.
        If (source.WeeklyTimerSettingList.Count = 0) Then
          'WeeklyTimerSettingCollection
          .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Else
          'WeeklyTimerSettingCollection
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        'CLunchTimeクラス内で作成される。
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        'COverTimeクラス内で作成される。
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        'CPermissionクラス内で作成される
        With .Permission
          ' Only FaxPrint and PcPrint are carried over, and they are written onto the Permission
          ' object dest already holds. LunchTime and OverTime above are passed ByRef and their
          ' results assigned back, so a newly created sub-object also lands on dest.
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With
      ' Returns the same instance that dest now refers to, so the caller may use either the return
      ' value or its own variable.
      Return dest
    End Function
#End Region

#Region "Convert List"
    ''' <summary>
    ''' Convert List 
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      '変換項目を宣言して下さい。
      Dim count As Integer = 0
      Dim item_V55 As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
      Dim List_V55 As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
      ' Walks the source by index and appends in the same order, so entry n of the result matches
      ' entry n of the source. An empty source yields an empty collection.
      For count = 0 To sourceList.Count - 1
        ' A new setting is built on each pass so that no two list entries share an object.
        item_V55 = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With item_V55
          .IsEnable = sourceList.Item(count).IsEnable
          .Week = sourceList.Item(count).Week
          ' OnTime and OffTime are written through, relying on CWeeklyTimerSetting to supply them.
          ' Each keeps Enable, GmtDirection, Hour and Minute exactly as in the source, with no
          ' range check or time-zone adjustment.
          With .OnTime
            .Enable = sourceList.Item(count).OnTime.Enable
            .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
            .Hour = sourceList.Item(count).OnTime.Hour
            .Minute = sourceList.Item(count).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList.Item(count).OffTime.Enable
            .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
            .Hour = sourceList.Item(count).OffTime.Hour
            .Minute = sourceList.Item(count).OffTime.Minute
          End With
        End With
        List_V55.Add(item_V55)
      Next
      Return List_V55
    End Function
#End Region

#Region "Convert LunchTime Item"
    ''' <summary>
    ''' Uses the same fill-or-create pattern as ConvertItem. The destination's existing OnTime and
    ''' OffTime are overwritten with the source's enable flag, GMT direction, hour and minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If
      '項目を変換して下さい。
      With dest
        .IsEnable = source.IsEnable
        'CCommonTimeAccessValueクラス内で作成される。
        With .OnTime
          .Enable = source.OnTime.Enable
          .GmtDirection = source.OnTime.GmtDirection
          .Hour = source.OnTime.Hour
          .Minute = source.OnTime.Minute
        End With
        'CCommonTimeAccessValueクラス内で作成される。
        With .OffTime
          .Enable = source.OffTime.Enable
          .GmtDirection = source.OffTime.GmtDirection
          .Hour = source.OffTime.Hour
          .Minute = source.OffTime.Minute
        End With
      End With
      Return dest
    End Function
#End Region

#Region "Convert OverTime Item"
    ''' <summary>
    ''' Copies the overtime enable flag, password and password-enable flag verbatim onto dest,
    ''' creating dest only when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
      End If
      '項目を変換して下さい。
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With
      Return dest
    End Function
#End Region
  End Class
End Namespace
