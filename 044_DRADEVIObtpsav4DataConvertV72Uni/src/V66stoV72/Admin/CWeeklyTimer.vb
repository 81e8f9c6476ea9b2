' Converts a weekly timer admin setting from the V66s data object into the V72 one. ConvertItem
' fills the destination, or creates it when Nothing is passed. It hands the weekly entries to
' ConvertList, which always builds a new collection, and hands the lunch-time and over-time parts
' to ConvertLunchTime and ConvertOverTime, which write into the destination's existing sub-objects
' when they are present. Permission flags are copied in place. All methods are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Admin.Parameter


Namespace V66stoV72.Admin
  ''' <summary>
  ''' CWeeklyTimerクラスのコンバートを行うクラスです。
  ''' </summary>
  Public Class CWeeklyTimer

#Region " Fields "
#End Region

#Region " Constructors and Destructor "
#End Region

#Region " Properties "
#End Region

#Region " Methods "

    'メソッド
    Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

      'パラメーター
      If (dest Is Nothing) Then
        ' dest is ByRef, so a caller that passes a Nothing variable gets the new object back
        ' through the argument as well as through the return value.
        dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        '共通項目
        .IsEnable = source.IsEnable
        ' Both branches assign a new collection, so whatever list the destination held before is
        ' replaced, not merged; an empty source gives an empty V72 list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The destination's current LunchTime is passed in so that its instance is reused and
        ' overwritten; if it is Nothing, ConvertLunchTime creates one and the return value stores
        ' it back.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Permission is dereferenced without a check, so the destination must already hold a
        ' Permission object.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With

      End With

      Return dest
    End Function

#Region "WeeklyTimerSettingList"

    ''' <summary>
    ''' Builds one new V72 setting per source element, in source order, so index i of the result
    ''' matches index i of the source; sourceList must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim index As Integer = 0
      Dim retList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      For index = 0 To sourceList.Count - 1 Step 1
        ' OnTime and OffTime are written through without a check, so a newly constructed setting
        ' must already contain both time objects.
        Dim item As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        item.IsEnable = sourceList(index).IsEnable         'Boolean
        item.Week = sourceList(index).Week

        With item
          .OnTime.Enable = sourceList(index).OnTime.Enable                 'Boolean
          .OnTime.GmtDirection = sourceList(index).OnTime.GmtDirection     'Boolean
          .OnTime.Hour = sourceList(index).OnTime.Hour                     'Integer
          .OnTime.Minute = sourceList(index).OnTime.Minute                 'Integer

          .OffTime.Enable = sourceList(index).OffTime.Enable               'Boolean
          .OffTime.GmtDirection = sourceList(index).OffTime.GmtDirection   'Boolean
          .OffTime.Hour = sourceList(index).OffTime.Hour                   'Integer
          .OffTime.Minute = sourceList(index).OffTime.Minute               'Integer
        End With
        retList.Add(item)
      Next

      Return retList
    End Function

#End Region

    ''' <summary>
    ''' Same create-or-reuse pattern as ConvertItem: the enable flag and both on and off times
    ''' (enable, GMT direction, hour, minute) are copied field by field onto the destination.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If (dest Is Nothing) Then
        dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the over-time enable flag, the password and the password-enable flag unchanged onto
    ''' the destination, creating the destination first if it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

      If (dest Is Nothing) Then
        dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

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
