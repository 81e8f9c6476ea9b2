' Copies a weekly timer configuration from the V511s data model into the V54 model. ConvertItem is
' the entry point: it copies the top-level enable flag and the print permissions itself. It hands
' the schedule list to ConvertList, the lunch-time block to ConvertLunchTime and the overtime
' block to ConvertOverTime. The methods that take a dest write into the V54 object they are given
' and create a new one only when dest is Nothing. ConvertItem passes dest's own LunchTime and
' OverTime to the helpers, so those nested objects are filled in place. Every value is copied
' unchanged, with no range check or translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common


Namespace V511stoV54.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 変換処理（WeeklyTimer）
        ''' </summary>
        ''' <param name="source">V2データ（コピー元）</param>
        ''' <param name="dest">V4データ（コピー先）</param>
        ''' <returns>変換後データ(V4データ）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created object also replaces the caller's variable, and
            ' the same instance is returned below. source must not be Nothing, because it and its
            ' nested objects are read without checks.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a new collection, so entries already in dest's list are
                ' replaced, never merged. An empty source list gives a new, empty V54 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission
                With .Permission
                    ' Permission is not replaced. Its two flags are written onto the object dest
                    ' already holds, so that object must exist before this point.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            ' This returns the same object the caller's ByRef variable now points to, whether it
            ' was passed in or created above.
            Return dest

        End Function

        ''' <summary>
        ''' 変換処理（WeeklyTimerList）
        ''' </summary>
        ''' <param name="sourceList">V2データ（コピー元）</param>
        ''' <returns>変換後データ(V4データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' length is the loop index, not a count. It runs from 0 to Count - 1, so a source with
            ' no entries leaves newList empty.
            Dim length As Integer = 0
            Dim newItem As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim newList As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For length = 0 To sourceList.Count - 1

                ' Each entry gets a fresh V54 item, so the result shares no setting objects with
                ' the source. Items are appended in index order, which keeps the source order.
                newItem = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With newItem

                    .IsEnable = sourceList(length).IsEnable
                    .Week = sourceList(length).Week

                    ' OnTime
                    With .OnTime
                        ' OnTime is filled in place on the object the new item already holds.
                        ' Enable, GmtDirection, Hour and Minute are copied as they are, so
                        ' out-of-range hours or minutes pass through.
                        .Enable = sourceList(length).OnTime.Enable
                        .GmtDirection = sourceList(length).OnTime.GmtDirection
                        .Hour = sourceList(length).OnTime.Hour
                        .Minute = sourceList(length).OnTime.Minute
                    End With

                    ' OffTime
                    With .OffTime
                        ' OffTime follows the same rule as OnTime: its four values are written
                        ' into the item's existing OffTime object unchanged.
                        .Enable = sourceList(length).OffTime.Enable
                        .GmtDirection = sourceList(length).OffTime.GmtDirection
                        .Hour = sourceList(length).OffTime.Hour
                        .Minute = sourceList(length).OffTime.Minute

                    End With
                End With

                ' The item is added only after both time blocks are filled, so the list never
                ' holds a partly copied entry.
                newList.Add(newItem)
            Next

            Return newList

        End Function

        ''' <summary>
        ''' 変換処理（LunchTime）
        ''' </summary>
        ''' <param name="source">V2データ（コピー元）</param>
        ''' <param name="dest">V4データ（コピー先）</param>
        ''' <returns>変換後データ(V4データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When ConvertItem calls this method, dest is that object's current LunchTime. An
            ' existing block is updated in place, and a new one is created only when it is
            ' Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable

                ' OnTime
                With .OnTime
                    ' The on and off times reuse the nested objects on dest and copy the same four
                    ' values each, without validation.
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

        ''' <summary>
        ''' 変換処理（OverTime）
        ''' </summary>
        ''' <param name="source">V2データ（コピー元）</param>
        ''' <param name="dest">V4データ（コピー先）</param>
        ''' <returns>変換後データ(V4データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As _
                                               DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with the other converters, a Nothing dest is replaced through ByRef by a new
            ' overtime object. Otherwise the given object is updated and returned.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied verbatim whether or not IsPasswordEnable is set, so a
                ' disabled password still carries its stored value.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
