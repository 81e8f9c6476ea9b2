' Converts V612 weekly timer settings into the V613 object. ConvertItem fills the destination,
' creating it when the caller passed Nothing. It hands the per-day list, lunch time and overtime
' to ConvertList, ConvertLunchTime and ConvertOverTime. Each helper copies values field by field
' into V613 objects and does not reuse the V612 ones.
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device

Namespace V612toV613.Admin

    Public Class CWeeklyTimer

#Region "DataObject方法"
        ''' <summary>
        ''' WeeklyTimer設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>V612->V613</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a destination created here also reaches the caller's variable. An
            ' existing dest is filled in place and keeps any property this method does not set.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' source and its WeeklyTimerSettingList must not be Nothing, because Count is read
                ' without a check. An empty list becomes a new empty V613 collection. A list of 7
                ' entries goes through ConvertList and comes back as 7 new V613 entries in the
                ' same order.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is passed as the target, so an existing object is reused.
                ' The returned object is stored back, which also covers the case where the helper
                ' had to create one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Same pattern as lunch time: ConvertOverTime reuses or creates the target, and
                ' the result is assigned back.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied. They are written into dest's existing
                ' Permission object, so that object must be non-Nothing.
                With .Permission

                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' WeeklyTimerSetting設定変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns name="CWeeklyTimerSettingCollection"></returns>
        ''' <remarks>V612->V613</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Always builds a new collection, so assigning the result drops the caller's previous
            ' list. sourceList must not be Nothing. A zero-length list skips the loop and returns
            ' an empty collection.
            Dim intCnt As Integer = 0

            Dim objWeeklyTimerSettingCollection As New CWeeklyTimerSettingCollection

            Dim objNewWeeklyTimerSetting As CWeeklyTimerSetting


            For intCnt = 0 To sourceList.Count - 1

                ' Each source entry gets its own new setting. Its OnTime and OffTime are written
                ' into directly, so they must be non-Nothing right after construction.
                objNewWeeklyTimerSetting = New CWeeklyTimerSetting

                objNewWeeklyTimerSetting.IsEnable = sourceList(intCnt).IsEnable

                objNewWeeklyTimerSetting.Week = sourceList(intCnt).Week

                With objNewWeeklyTimerSetting

                    With .OnTime

                        .Enable = sourceList(intCnt).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied unchanged, with no range check
                        ' or time adjustment.
                        .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                        .Hour = sourceList(intCnt).OnTime.Hour
                        .Minute = sourceList(intCnt).OnTime.Minute

                    End With

                    With .OffTime

                        .Enable = sourceList(intCnt).OffTime.Enable
                        .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                        .Hour = sourceList(intCnt).OffTime.Hour
                        .Minute = sourceList(intCnt).OffTime.Minute

                    End With

                End With

                ' Adding in index order keeps entry i of the result matching entry i of the
                ' source.
                objWeeklyTimerSettingCollection.Add(objNewWeeklyTimerSetting)

            Next

            Return objWeeklyTimerSettingCollection

        End Function

        ''' <summary>
        ''' LunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, a Nothing dest is replaced by a new object that the caller sees
            ' through ByRef. OnTime and OffTime are then filled in place.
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


        ''' <summary>
        ''' OverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Creates the overtime object only when none was given. The password and both flags
            ' are copied as is.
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
#End Region

    End Class

End Namespace
