Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Namespace V421toV74.Admin
    ''' <summary>
    ''' Copies the weekly power timer from the V421 shape into the V74 shape. Every field is carried
    ''' over one to one, with no change of value or meaning.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert item.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Timer.</returns>
        Public Shared Function ConvertItem(ByVal source As V421.CWeeklyTimer, ByRef dest As V74.CWeeklyTimer) As V74.CWeeklyTimer
            'If Destination is nothing, create new instance of Destination
            'Ngược lại nếu khác nothing thì phải sử dụng instance của Destination, không được tạo instance mới.
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created instance also reaches the caller through its
                ' own variable, not only through the return value.
                dest = New V74.CWeeklyTimer()
            End If
            With dest

                'Convert value of IsEnable
                .IsEnable = source.IsEnable

                ''Convert list
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' The destination list is always replaced and never merged with what dest
                    ' already held. An empty source gives an empty new collection, not Nothing,
                    ' which is also what ConvertList would return for it.
                    .WeeklyTimerSettingList = New V74.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ''Convert item
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' As with LunchTime, the OverTime object that dest already holds is passed in. It
                ' is filled in place when present and created only when it is Nothing.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Convert CPermission: not changed
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only FaxPrint and PcPrint are written. Any other member of an existing
                ' Permission keeps its earlier value.
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>Timer setting list.</returns>
        Public Shared Function ConvertList(ByVal sourceList As V421.Parameter.CWeeklyTimerSettingCollection) As V74.Parameter.CWeeklyTimerSettingCollection
            ' Builds a fresh collection with one new setting per source entry, in the same order.
            ' Nothing in the result is the V421 object itself, and an empty source returns an
            ' empty collection.
            Dim iLoop As Integer = 0

            Dim InsSettingList As New V74.Parameter.CWeeklyTimerSettingCollection()
            Dim destination As V74.Parameter.CWeeklyTimerSetting
            For iLoop = 0 To sourceList.Count - 1
                destination = New V74.Parameter.CWeeklyTimerSetting
                destination.IsEnable = sourceList(iLoop).IsEnable
                ' Week is copied as the same value, so each entry keeps the day it had in V421.
                destination.Week = sourceList(iLoop).Week
                With destination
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
                InsSettingList.Add(destination)
            Next
            Return InsSettingList
        End Function
        ''' <summary>
        ''' Convert lunch time.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Lunch time.</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V421.Parameter.CLunchTime, ByRef dest As V74.Parameter.CLunchTime) As V74.Parameter.CLunchTime
            'If Destination is nothing, create new instance of Destination
            'Ngược lại nếu khác nothing thì phải sử dụng instance của Destination, không được tạo instance mới.
            If dest Is Nothing Then
                dest = New V74.Parameter.CLunchTime()
            End If
            ' Only IsEnable, OnTime and OffTime are written here. Any other member of an existing
            ' dest keeps its earlier value.
            With dest

                'Convert value of IsEnable
                .IsEnable = source.IsEnable

                ''Convert item OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ''Convert item OffTime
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
        ''' Convert the parameter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Over time.</returns>
        Public Shared Function ConvertOverTime(ByVal source As V421.Parameter.COverTime, ByRef dest As V74.Parameter.COverTime) As V74.Parameter.COverTime
            'If Destination is nothing, create new instance of Destination
            'Ngược lại nếu khác nothing thì phải sử dụng instance của Destination, không được tạo instance mới.
            If dest Is Nothing Then
                dest = New V74.Parameter.COverTime()
            End If
            ' Only these three members are written, so other members of an existing dest stay as
            ' they were.
            With dest

                'Convert value of IsEnable
                .IsEnable = source.IsEnable
                ' The password is copied as stored, with no change of form.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
