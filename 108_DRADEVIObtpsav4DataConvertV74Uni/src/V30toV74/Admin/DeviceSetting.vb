' Converts two V30 administrator settings to their V74 forms: IP filtering rules and the weekly
' power timer. Each ConvertItem fills a destination supplied by the caller, or a new one when that
' is Nothing, and returns it. Helpers for lists and sub-objects do the nested copying.
' CWeeklyTimer.ConvertItem passes its own LunchTime and OverTime objects into ConvertLunchTime and
' ConvertOverTime, so existing ones are updated rather than replaced. Values are copied as they
' are, with no range checks or unit changes.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common


Namespace V30toV74.Admin

#Region "CIPFiltering"
    Public Class CIPFiltering

        ''' <summary>
        ''' Admission and Rejection are handled the same way: the enable flag is copied, and every
        ''' source address range is converted by ConvertList and appended in source order.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV74.Device.AdminSetting.Network.CIPFiltering) As DataObjectV74.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Network.CIPFiltering

            With dest
                '-- Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not substituted, so a dest that already holds ranges
                    ' ends up with the old ones followed by the new ones. With an empty source
                    ' list the loop body never runs.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                '-- Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a fresh V74 range from Index, StartAddress and EndAddress, with the addresses
            ' copied as given.
            Return New DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function
    End Class
#End Region 'CIPFiltering
    
#Region "CWeeklyTimer"
    Public Class CWeeklyTimer
        '-- [Object->Object]
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer()

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a new collection, so any schedule already in dest is
                ' discarded. An empty source list yields an empty list that is not null.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest sub-object is passed ByRef, so it is filled in place when
                ' present and created when Nothing. Assigning the result back keeps the same
                ' object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Creates one V74 setting per source entry, in order. Week and each time's Enable,
            ' GmtDirection, Hour and Minute are copied without conversion.
            For i = 0 To sourceList.Count - 1
                Dim newItem As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                newItem.IsEnable = sourceList.Item(i).IsEnable
                newItem.Week = sourceList.Item(i).Week

                With newItem
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                destList.Add(newItem)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same fill-or-create rule as ConvertItem. On an existing dest, OnTime and
            ' OffTime are used without being created here, so they must already exist.
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            ' On an existing dest only these three fields are overwritten, and the password is
            ' copied as it stands.
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
#End Region 'CWeeklyTimer
        
End Namespace
