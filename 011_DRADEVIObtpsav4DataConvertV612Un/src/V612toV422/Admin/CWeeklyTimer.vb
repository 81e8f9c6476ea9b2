' Converts a V612 weekly-timer admin setting into its V422 form by copying it field by field.
' ConvertItem is the entry point and fills or creates the destination object. It hands the timer
' list to ConvertList, the lunch-time part to ConvertLunchTime and the overtime part to
' ConvertOverTime. Each helper writes into the sub-objects that the destination already holds
' instead of allocating them, except ConvertList, which always builds a new collection. No state
' is shared between calls, so the helpers can also be called on their own.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace V612toV422.Admin
    Public Class CWeeklyTimer

#Region "CWeeklyTimer"
        ''' <summary>
        ''' Fills dest from source and returns that same instance. Because dest is ByRef, a caller
        ''' that passes Nothing gets the newly created object back in its own variable as well as
        ''' through the return value. Source and its sub-objects are read without null checks, so
        ''' they must all be present.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Creating dest only when it is missing means an existing V422 object keeps any fields
            ' this method does not write.
            If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer()
            With dest

                .IsEnable = source.IsEnable

                ' WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches leave a fresh collection, because ConvertList also returns an
                    ' empty one for a count of 0. Any list dest already held is replaced, not
                    ' merged. The source list must not be Nothing, because its Count is read
                    ' directly.
                    .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current destination value lets the helper reuse it when present and
                ' create it when Nothing; the returned object is then stored back so the property
                ' always holds the filled instance.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object that dest
                    ' already holds; that object must exist.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V422 collection with one new entry per source entry, in the same order, so
        ''' source index i becomes destination index i. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim I As Integer = 0
            Dim destList As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For I = 0 To sourceList.Count - 1
                destItem = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destItem
                    .IsEnable = sourceList(I).IsEnable
                    .Week = sourceList(I).Week
                    ' OnTime and OffTime are filled through the sub-objects that the freshly
                    ' constructed item already exposes. The four time fields are copied unchanged,
                    ' with no range check on Hour or Minute.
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
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Fills or creates dest, then writes the enable flag and both on/off time blocks into its
        ''' existing OnTime and OffTime objects.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            With dest

                .IsEnable = source.IsEnable

                ' OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With

            End With
            Return dest
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime()
            With dest

                .IsEnable = source.IsEnable
                ' The password is copied as-is, separately from IsPasswordEnable; neither value
                ' affects the other here.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End Function

#End Region


    End Class
End Namespace
