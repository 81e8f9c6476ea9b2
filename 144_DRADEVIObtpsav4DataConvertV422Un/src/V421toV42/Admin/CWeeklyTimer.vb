' Converts the V421 weekly timer settings of the admin data into their V42 counterparts, one field
' at a time. ConvertItem is the entry point. It fills or creates the destination and builds its
' schedule list through ConvertList. It then hands the lunch-time and overtime members to
' ConvertLunchTime and ConvertOverTime, which update those objects in place or create them when
' absent. Values are copied without range checks or adjustment, so hours, minutes and GMT
' directions arrive in V42 exactly as they were stored in V421.
Namespace V421toV42.Admin


Public Class CWeeklyTimer

#Region "旧→新 CWeeklyTimer"
    ''' <summary>
    ''' dest is ByRef. When the caller passes Nothing, a new object is created here and written back
    ''' to the caller's variable. The same reference is also returned, so callers may use either
    ''' one.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer


        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable
            ' Both branches give an empty collection for an empty source. In either case the list
            ' is replaced, so any entries already held by dest are discarded.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing member is passed ByRef, so a present LunchTime is updated in place and
            ' a missing one is created by the callee. Assigning the return value keeps the member
            ' pointing at that object, and OverTime below follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written through but never created here, so the destination must
            ' already hold a Permission object.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest

    End Function
#End Region

#Region "旧→新 CWeeklyTimerSettingCollection"

    ''' <summary>
    ''' Builds a new collection in source order, one V42 setting for each V421 setting. An empty
    ''' source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim TempCollection As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim TempSetting As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        TempCollection = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The index runs from 0 to Count - 1, so a Count of 0 skips the loop entirely.
        For i = 0 To sourceList.Count - 1
            TempSetting = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting() _
            With {.IsEnable = sourceList(i).IsEnable, _
                  .Week = sourceList(i).Week
            }
            ' OnTime and OffTime are filled rather than created, so the V42 setting's constructor
            ' has to supply them.
            With TempSetting.OnTime
                .Enable = sourceList(i).OnTime.Enable
                .GmtDirection = sourceList(i).OnTime.GmtDirection
                .Hour = sourceList(i).OnTime.Hour
                .Minute = sourceList(i).OnTime.Minute
            End With
            With TempSetting.OffTime
                .Enable = sourceList(i).OffTime.Enable
                .GmtDirection = sourceList(i).OffTime.GmtDirection
                .Hour = sourceList(i).OffTime.Hour
                .Minute = sourceList(i).OffTime.Minute
            End With
            TempCollection.Add(TempSetting)
        Next
        Return TempCollection
    End Function
#End Region

#Region "旧→新 旧CLunchTime"
    ''' <summary>
    ''' Same ByRef contract as ConvertItem: a Nothing dest is replaced by a new object, and an
    ''' existing one has its on and off times overwritten in place.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
#End Region

#Region "旧→新 COverTime"

    ''' <summary>
    ''' The password is copied as stored, alongside its enable flag, with no transformation.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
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
