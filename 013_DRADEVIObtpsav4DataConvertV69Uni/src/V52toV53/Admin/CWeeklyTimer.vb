' Converts a V52 weekly timer admin setting into its V53 form by copying values field by field.
' ConvertItem is the entry point. It fills or creates the destination object, then hands the
' schedule list to ConvertList and the lunch and overtime sub-settings to ConvertLunchTime and
' ConvertOverTime, which follow the same fill-or-create pattern. No state is shared between calls:
' each method reads only its source argument and writes only the object it returns.
Namespace V52toV53.Admin
Public Class CWeeklyTimer

#Region "Methods"

#Region "Convert"

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <param name="dest">Dest</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer _
                            , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                            ) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, an object created here also reaches the caller's variable.
        ' Passing an existing object updates it in place and overwrites only the members set
        ' below.
        If dest Is Nothing Then

            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()

        End If

        With dest

            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty collection, which is the same result
            ' ConvertList gives for zero items. Either way dest ends up with a new collection that
            ' shares nothing with the one it held before. The source list must not be Nothing,
            ' because Count is read first.
            If source.WeeklyTimerSettingList.Count = 0 Then

                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            Else

                .WeeklyTimerSettingList = ConvertList(sourceList:=source.WeeklyTimerSettingList)

            End If

            ' The current property is passed as dest so that an existing lunch or overtime object
            ' is reused. Assigning the return value keeps the property pointing at the converted
            ' object, even when the property started as Nothing and a new object was created
            ' inside the call.
            .LunchTime = ConvertLunchTime(source:=source.LunchTime, dest:=.LunchTime)
            .OverTime = ConvertOverTime(source:=source.OverTime, dest:=.OverTime)

            ' Only the two print permissions are copied, and they are written into the Permission
            ' object dest already holds rather than into a new one.
            With .Permission

                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <param name="sourceList">Source</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim currentIndex As Integer = 0
        Dim destList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Walking the source by index keeps the destination in the same order and with the same
        ' count. A source with zero items returns an empty collection.
        For currentIndex = 0 To sourceList.Count - 1

            ' A new V53 setting is built for each item, so the result holds no V52 objects. OnTime
            ' and OffTime are filled field by field inside the sub-objects the new setting already
            ' holds.
            Dim timerSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With timerSetting

                .IsEnable = sourceList(currentIndex).IsEnable
                .Week = sourceList(currentIndex).Week

                With .OnTime

                    .Enable = sourceList(currentIndex).OnTime.Enable
                    .GmtDirection = sourceList(currentIndex).OnTime.GmtDirection
                    .Hour = sourceList(currentIndex).OnTime.Hour
                    .Minute = sourceList(currentIndex).OnTime.Minute

                End With

                With .OffTime

                    .Enable = sourceList(currentIndex).OffTime.Enable
                    .GmtDirection = sourceList(currentIndex).OffTime.GmtDirection
                    .Hour = sourceList(currentIndex).OffTime.Hour
                    .Minute = sourceList(currentIndex).OffTime.Minute

                End With

            End With

            destList.Add(timerSetting)

        Next

        Return destList

    End Function


    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <param name="dest">Dest</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                 , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                 ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' The same ByRef fill-or-create rule as ConvertItem applies. When called from ConvertItem,
        ' the property value passed in is the object that gets reused.
        If dest Is Nothing Then

            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
    ''' Convert
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <param name="dest">Dest</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime _
                                , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then

            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()

        End If

        With dest

            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied unchanged, with no change of form.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

#End Region

#End Region

End Class
End Namespace
