' Converts V32 administrator settings for IP filtering and the weekly timer into V70 objects.
' CIPFiltering.ConvertItem copies the admission and rejection switches and turns each address
' range into a new V70 range through ConvertList. CWeeklyTimer.ConvertItem copies the enable
' switch and rebuilds the timer setting list. It then hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which reuse the objects already on dest when present. Each
' method that takes a dest creates it only when passed Nothing and returns the object it filled.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V32toV70.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <param name="dest">Pointer to V70 object</param>
        ''' <returns>Pointer to V70 object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the list already on dest and the list is never
                    ' cleared first, so any ranges dest already holds stay in front of the source
                    ' ranges. The Admission and Rejection sub-objects must already exist on dest.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <returns>Pointer to new V70 object</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new object. Index and both addresses are copied unchanged, with
            ' no renumbering or range checking.
            Return New DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With _
            {
             .Index = source.Index, _
             .StartAddress = source.StartAddress, _
             .EndAddress = source.EndAddress _
            }
        End Function
    End Class

    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <param name="dest">Pointer to V70 object</param>
        ''' <returns>Pointer to V70 object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable

                ' The list on dest is always replaced, never merged. An empty source yields a
                ' fresh empty collection, the same result ConvertList would give for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed in so it is reused when set, and a new one is
                ' created only when it is Nothing. The result is assigned back either way;
                ' OverTime below follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled in place rather than replaced, with only FaxPrint and
                ' PcPrint taken from the source.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <returns>Pointer to new V70 object</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            ' Builds one new setting per source item, in source order. The OnTime and OffTime
            ' objects a new setting is created with are filled rather than replaced, so they must
            ' exist after construction.
            Dim oList As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intIndex = 0 To source.Count - 1
                Dim item As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                item.IsEnable = source(intIndex).IsEnable
                item.Week = source(intIndex).Week

                With item.OnTime
                    .Enable = source(intIndex).OnTime.Enable
                    .GmtDirection = source(intIndex).OnTime.GmtDirection
                    .Hour = source(intIndex).OnTime.Hour
                    .Minute = source(intIndex).OnTime.Minute
                End With

                With item.OffTime
                    .Enable = source(intIndex).OffTime.Enable
                    .GmtDirection = source(intIndex).OffTime.GmtDirection
                    .Hour = source(intIndex).OffTime.Hour
                    .Minute = source(intIndex).OffTime.Minute

                End With
                oList.Add(item)
            Next

            Return oList
        End Function

        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <param name="dest">Pointer to V70 object</param>
        ''' <returns>Pointer to V70 object</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                ' On and off times are written into dest's existing OnTime and OffTime, so both
                ' must be set before the call.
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
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <param name="dest">Pointer to V70 object</param>
        ''' <returns>Pointer to V70 object</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, alongside the switch that enables it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
