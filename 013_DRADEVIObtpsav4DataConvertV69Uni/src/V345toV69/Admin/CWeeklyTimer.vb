' Copies a V345 permanent weekly-timer admin setting into the V69 object model. ConvertItem is the
' entry point. It fills the caller's destination, or a new one if none is given. It rebuilds the
' day-by-day schedule list through ConvertList. It passes dest's existing LunchTime and OverTime
' sub-objects to ConvertLunchTime and ConvertOverTime, which fill them in place. All values are
' copied field by field without conversion or range checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V345toV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace V345toV69.Admin
Public Class CWeeklyTimer

#Region "ConvertItem"

    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing the new object is written back to the
    ''' caller's variable as well as returned. source and its schedule list, LunchTime, OverTime and
    ''' Permission are all dereferenced without a Nothing check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gives a fresh, empty V69 collection, replacing whatever list
            ' dest held. A non-empty list is likewise replaced rather than merged, because
            ' ConvertList always builds a new collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing dest's own LunchTime lets the helper reuse that instance when it exists and
            ' allocate only when it is Nothing. The returned object is assigned back, so the
            ' property is non-null afterwards. OverTime follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is neither null-checked nor created here, so dest.Permission must already
            ' exist. Only its FaxPrint and PcPrint values are set.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new V69 entry per source entry, in the same order, and
    ''' never reuses source objects. For example, a three-entry source gives a three-entry result
    ''' whose index 1 mirrors source index 1, including Week and both time blocks.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCount As Integer = 0
        Dim colDest As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For iCount = 0 To sourceList.Count - 1
            Dim objDest As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With objDest
                .IsEnable = sourceList(iCount).IsEnable
                .Week = sourceList(iCount).Week

                ' Only the fields of the new entry's OnTime object are assigned, so a freshly
                ' constructed V69 entry must expose non-null OnTime and OffTime objects.
                With .OnTime
                    .Enable = sourceList(iCount).OnTime.Enable
                    .GmtDirection = sourceList(iCount).OnTime.GmtDirection
                    .Hour = sourceList(iCount).OnTime.Hour
                    .Minute = sourceList(iCount).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(iCount).OffTime.Enable
                    .GmtDirection = sourceList(iCount).OffTime.GmtDirection
                    .Hour = sourceList(iCount).OffTime.Hour
                    .Minute = sourceList(iCount).OffTime.Minute
                End With

            End With

            colDest.Add(objDest)
        Next

        Return colDest
    End Function

#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' Uses the same fill-in-place pattern as ConvertItem: dest is reused when given and allocated
    ''' otherwise. IsEnable and the Enable, GmtDirection, Hour and Minute fields of both OnTime and
    ''' OffTime are then copied. Both time objects on dest must already exist.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#Region "ConvertItem"

    ''' <summary>
    ''' Reuses or creates dest, then copies the overtime enable flag, the password and the
    ''' password-enable flag unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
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
