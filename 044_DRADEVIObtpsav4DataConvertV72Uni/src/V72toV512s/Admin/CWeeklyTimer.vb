' Copies a weekly timer setting from the V72 data model into the V512s model. ConvertItem is the
' entry point. It fills the top-level object and hands the per-day schedule list, the lunch window
' and the overtime settings to ConvertList, ConvertLunchTime and ConvertOverTime. The item-level
' helpers share one pattern: a null dest is replaced by a new instance. Because dest is ByRef, the
' caller's variable then points to that instance as well.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Namespace V72toV512s.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the same object it wrote into, so callers can use either the return value or the
        ''' ByRef dest. Source must not be null, since its members are read without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer _
                             , ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches end with an empty or a converted collection that replaces the list
                ' dest held before, so entries are never merged into an existing list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If


                ' The current lunch and overtime objects of dest are passed in, so existing
                ' instances are filled in place and only missing ones are created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not recreated; the two flags are written into the instance dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With


            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds a new collection with one converted entry per source entry, in the same order;
        ''' for example a three-entry source yields result indexes 0, 1 and 2. A null sourceList
        ''' would throw on Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                             ) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0

            Dim destList As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For index = 0 To sourceList.Count - 1
                Dim newData As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                newData.IsEnable = sourceList(index).IsEnable
                newData.Week = sourceList(index).Week


                ' OnTime and OffTime are filled field by field into the sub-objects a new setting
                ' already holds, rather than being assigned whole.
                With newData
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With

                destList.Add(newData)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Same create-if-null and fill pattern as ConvertItem; both ends of the lunch window are
        ''' copied field by field, including the GMT direction.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            , ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Only the enable flag, the password and the password enable flag are carried over, the
        ''' password unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime _
                           , ByRef dest As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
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
