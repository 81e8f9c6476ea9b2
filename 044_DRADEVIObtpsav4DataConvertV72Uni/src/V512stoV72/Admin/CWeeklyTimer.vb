' Converts a V512s weekly timer setting into its V72 form by copying values field by field.
' ConvertItem is the entry point. It fills a destination object, creating one if the caller passes
' Nothing, and hands the nested parts to ConvertList, ConvertLunchTime and ConvertOverTime. Each
' of these helpers can also be called alone. Every helper reads the source objects and their
' nested OnTime/OffTime/Permission parts without checking them, so those parts must be present in
' the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Namespace V512stoV72.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a destination created here is also written back to the caller's
        ''' variable. The same object is returned, so the caller can use either the return value or
        ''' the argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces the destination's list with a new collection, so any
                ' entries it already held are discarded rather than merged. An empty source gives
                ' an empty list rather than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime objects are passed ByRef, so an
                ' existing object is updated in place and a missing one is created by the helper.
                ' The result is then assigned back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V72 collection with one new setting per source entry, kept in source index
        ''' order. For example, three source entries produce destination entries 0, 1 and 2 with the
        ''' same Week and on/off times.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim wsetting As New CWeeklyTimerSetting
                wsetting.IsEnable = sourceList(i).IsEnable
                wsetting.Week = sourceList(i).Week
                With wsetting
                    ' Writes into the OnTime and OffTime objects that the new setting already
                    ' holds, instead of assigning new time objects.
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
                destList.Add(wsetting)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Same ByRef pattern as ConvertItem: a Nothing dest is created and written back, and
        ''' otherwise the existing object is overwritten.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If (dest Is Nothing) Then
                dest = New CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If (dest Is Nothing) Then
                dest = New COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, together with its enable flag, without any change.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
