' Converts a V66 weekly timer setting into the V60 form: the enable flag, the per-day timer list,
' the lunch-time and overtime settings, and the fax and PC print permissions. ConvertItem creates
' the destination when none is given. It hands the list, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. Every nested value is copied field by field, so the times,
' flags and password carry the V66 values unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent


Namespace V66toV60
    Namespace Admin
        Public Class CWeeklyTimer

            ''' <summary>
            ''' CWeeklyTimer を変換する
            ''' </summary>
            ''' <param name="source">変換対象元</param>
            ''' <param name="dest">変換先</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

                'dest Null If Then
                If dest Is Nothing Then
                    ' dest is ByRef, so a newly created timer is handed back to the caller as well
                    ' as being returned.
                    dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
                End If

                With dest
                    .IsEnable = source.IsEnable

                    ' Both branches give a new V60 collection, which is empty when the V66 list
                    ' has no settings, so a list already on a reused dest is always replaced. The
                    ' V66 list must not be Nothing, because its Count is read.
                    If (source.WeeklyTimerSettingList.Count = 0) Then
                        .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                    Else
                        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                    End If

                    ' The current V60 lunch time is passed ByRef. Whether it is a field or a
                    ' property, the object the helper creates or fills ends up on dest, and the
                    ' returned reference is assigned again. A missing lunch-time object is
                    ' therefore created, and an existing one is filled in place.
                    .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                    ' Overtime follows the same ByRef pattern as lunch time, so an existing V60
                    ' overtime object is reused rather than replaced.
                    .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                    ' Only FaxPrint and PcPrint are copied, and they are written onto the
                    ' Permission object already on dest.
                    With .Permission
                        .FaxPrint = source.Permission.FaxPrint
                        .PcPrint = source.Permission.PcPrint
                    End With
                End With
                Return dest
            End Function

            ''' <summary>
            ''' CWeeklyTimerSettingを変換する
            ''' </summary>
            ''' <param name="sourceList">変換対象元</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertList(sourceList As CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Dim oList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Dim item As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                Dim iLoop As Integer = 0

                oList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                ' One new V60 setting is created for each V66 entry and added in the same order,
                ' so entry i of the result matches entry i of the source. An empty source gives an
                ' empty collection.
                For iLoop = 0 To sourceList.Count - 1
                    item = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                    With item
                        .IsEnable = sourceList(iLoop).IsEnable
                        .Week = sourceList(iLoop).Week
                        ' The on and off times copy the enable flag, GMT direction, hour and
                        ' minute unchanged, with no range check or time-zone adjustment.
                        With .OnTime
                            .Enable = sourceList(iLoop).OnTime.Enable
                            .GmtDirection = sourceList(iLoop).OnTime.GmtDirection
                            .Hour = sourceList(iLoop).OnTime.Hour
                            .Minute = sourceList(iLoop).OnTime.Minute
                        End With
                        With .OffTime
                            .Enable = sourceList(iLoop).OffTime.Enable
                            .GmtDirection = sourceList(iLoop).OffTime.GmtDirection
                            .Hour = sourceList(iLoop).OffTime.Hour
                            .Minute = sourceList(iLoop).OffTime.Minute
                        End With
                    End With
                    oList.Add(item)
                Next

                Return oList
            End Function

            ''' <summary>
            ''' CLunchTimeを変換する
            ''' </summary>
            ''' <param name="source">変換対象元</param>
            ''' <param name="dest">変換先</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertLunchTime(source As CLunchTime, _
                                      ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                      ) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

                'dest Null If Then
                If dest Is Nothing Then
                    ' As in ConvertItem, a missing destination is created here and reaches the
                    ' caller through the ByRef parameter.
                    dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
                End If

                With dest
                    ' Lunch time uses the same on/off time layout as a weekly entry and is copied
                    ' field by field onto the existing or new destination.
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
            ''' COverTimeを変換する
            ''' </summary>
            ''' <param name="source">変換対象元</param>
            ''' <param name="dest">変換先</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertOverTime(source As COverTime, _
                                      ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime _
                                      ) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

                'dest Null If Then
                If dest Is Nothing Then
                    ' A missing overtime destination is created here and returned through both the
                    ' ByRef parameter and the return value.
                    dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
                End If

                With dest
                    .IsEnable = source.IsEnable
                    ' The overtime password is copied verbatim, together with its enable flags.
                    .Password = source.Password
                    .IsPasswordEnable = source.IsPasswordEnable
                End With
                Return dest
            End Function

        End Class
    End Namespace
End Namespace
