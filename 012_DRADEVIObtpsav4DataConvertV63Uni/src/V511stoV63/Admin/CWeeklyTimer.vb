' Converts a V511s weekly timer setting into its V63 counterpart by copying fields one at a time.
' ConvertItem is the entry point. It fills or creates the destination, rebuilds the weekly
' schedule list through ConvertList, and hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime. Each method that takes a ByRef destination creates it when
' it is Nothing. A caller may therefore pass Nothing and read the result from either the return
' value or its own variable. Nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV63.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' After the call, dest and the returned value refer to the same instance. When dest was
        ''' passed as Nothing, the caller's variable now holds the newly created object.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace any list already on dest with a new collection, so earlier
                ' destination entries are dropped. An empty source skips ConvertList and gets an
                ' empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in so that an existing object is
                ' overwritten in place. When it is Nothing, ConvertLunchTime creates one, and this
                ' assignment stores it on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here. FaxPrint and PcPrint are written into the
                ' instance the destination already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' This holds the new V63 entry built for the current index, not a source object.
            Dim sourceItem As CWeeklyTimerSetting
            Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                ' Each source entry gets a fresh V63 entry, and its times are copied field by
                ' field into that entry's own OnTime and OffTime. The result shares no time
                ' objects with the source. Order and count follow the source, so three source
                ' entries become three entries at indices 0 to 2.
                sourceItem = New CWeeklyTimerSetting
                With sourceItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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
                destList.Add(sourceItem)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            ' Same create-when-Nothing rule as ConvertItem. The existing OnTime and OffTime
            ' sub-objects of dest receive the four time fields each.
            If dest Is Nothing Then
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

        Public Shared Function ConvertOverTime(source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            ' Only the enable flag, password and password-enable flag are carried over. The
            ' password is copied as given.
            If dest Is Nothing Then
                dest = New COverTime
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
