' Copies V34 administrator network filtering settings and weekly timer settings into V61 objects.
' CIPFiltering handles the admission and rejection address range lists, converting each range
' through ConvertList. CWeeklyTimer copies the power schedule and hands the per-day list, the
' lunch time block and the overtime block to its own helpers. Each ConvertItem either fills a
' supplied destination or creates one, and returns it.
Namespace V34toV61.Admin
''' <summary>
''' Copies IP admission and rejection filtering settings from V34 to V61.
''' </summary>
Public Class CIPFiltering
#Region "APIs"

    ''' <summary>
    ''' Range lists are appended to, never cleared, so a supplied dest that already holds ranges
    ''' keeps them. For example, with two existing admission ranges and three in source, dest ends
    ''' with five. Source order is kept, and each range keeps its source Index rather than being
    ''' renumbered.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering _
                            , Optional ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering = Nothing) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0

        If (dest Is Nothing) Then
            dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering()
        End If


        With dest
            With .Admission

                .IsEnable = source.Admission.IsEnable

                ' An empty source list skips the loop and leaves the destination list as it was.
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
    ''' Always returns a new V61 range, so the destination never shares range objects with the
    ''' source. The addresses are copied without any format or order checks.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest

            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress

        End With

        Return dest

    End Function

#End Region
End Class

''' <summary>
''' Copies weekly power timer, lunch time, overtime and print permission settings from V34 to V61.
''' </summary>
Public Class CWeeklyTimer
#Region "APIs"

    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer _
                            , Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

        If (dest Is Nothing) Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If


        With dest

            .IsEnable = source.IsEnable
            ' Unlike the IP filtering lists, the schedule list is always replaced, never merged.
            ' An empty source gets a new empty collection instead of going through ConvertList,
            ' and in both cases any existing entries on dest are dropped.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime object is passed ByRef, so it is filled in place when present
            ' or created when Nothing, and the result is assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission must already exist on dest; only its two print flags are copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds one new V61 entry per source entry, in the same order. Week, on and off times are
    ''' copied without range checks.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim intIndex As Integer = 0
        Dim dest As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim itemSource As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For intIndex = 0 To source.Count - 1

            ' A new entry is created on every pass. Reusing one object would make every entry in
            ' the collection point at the same settings.
            itemSource = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With itemSource
                .IsEnable = source(intIndex).IsEnable
                .Week = source(intIndex).Week
                With .OnTime
                    .Enable = source(intIndex).OnTime.Enable
                    .GmtDirection = source(intIndex).OnTime.GmtDirection
                    .Hour = source(intIndex).OnTime.Hour
                    .Minute = source(intIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source(intIndex).OffTime.Enable
                    .GmtDirection = source(intIndex).OffTime.GmtDirection
                    .Hour = source(intIndex).OffTime.Hour
                    .Minute = source(intIndex).OffTime.Minute
                End With
            End With

            dest.Add(itemSource)
        Next
        Return dest

    End Function

    ''' <summary>
    ''' Copies the on and off times field by field, GmtDirection included, into dest, or into a new
    ''' object when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            , Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The overtime password and its enable flag are copied as separate values, so the password is
    ''' kept even when IsPasswordEnable is false.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
                            , Optional ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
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
