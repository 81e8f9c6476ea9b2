' Copies IP-filtering and weekly-timer settings from V34 data objects into their V511s
' counterparts. Each ConvertItem takes a V34 source and a ByRef V511s destination, creates the
' destination when it is Nothing, fills it and returns that same object, so callers may use either
' the variable or the result. CIPFiltering converts each address range through ConvertList, while
' CWeeklyTimer hands the setting list, lunch time and overtime to its helpers and copies the print
' permissions itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports BtV34Param = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports PermissionV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports PermissionV511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports BtV511sParam = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter
Namespace V34toV511s.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' IsEnable is copied, then each V34 range is converted and appended, for Admission and
    ''' Rejection alike. Entries already in dest are kept, so a dest holding two ranges plus a
    ''' source with three ends with five. Admission and Rejection must be non-null on both sides.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Count - 1 makes the loop run zero times on an empty list, and the ranges keep
                ' their source order.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                Next
            End With
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Creates a new range on each call with Index, StartAddress and EndAddress copied unchanged,
    ''' so no range object is shared with the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As BtV34Param.CFilteringAddressRange) As BtV511sParam.CFilteringAddressRange
        Dim retParam As New BtV511sParam.CFilteringAddressRange
        With retParam
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return retParam
    End Function

End Class
'----------------------------------------------------------------
' Expansion.Timer
'----------------------------------------------------------------
Public Class CWeeklyTimer

#Region "初期化関数"
    ''' <summary>
    ''' Unlike the filtering lists, WeeklyTimerSettingList is replaced, which drops any settings
    ''' dest already held. Permission must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches give dest a fresh collection, and an empty source yields an empty one.
            If source.WeeklyTimerSettingList.Count = 0 Then

                .WeeklyTimerSettingList = New PermissionV511s.CWeeklyTimerSettingCollection

            Else

                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

            End If

            ' The current dest.LunchTime is updated in place, or created by the helper when it is
            ' Nothing, and the result is stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Each entry becomes a new setting with IsEnable, Week, and the Enable, GmtDirection, Hour and
    ''' Minute of both OnTime and OffTime copied. Order and count are kept, so three source entries
    ''' give three results.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As PermissionV34.CWeeklyTimerSettingCollection) As PermissionV511s.CWeeklyTimerSettingCollection

        Dim retParam As New PermissionV511s.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        For index = 0 To source.Count - 1

            Dim ws As New PermissionV511s.CWeeklyTimerSetting

            With ws
                .IsEnable = source(index).IsEnable
                .Week = source(index).Week

                With .OnTime
                    .Enable = source(index).OnTime.Enable
                    .GmtDirection = source(index).OnTime.GmtDirection
                    .Hour = source(index).OnTime.Hour
                    .Minute = source(index).OnTime.Minute
                End With

                With .OffTime
                    .Enable = source(index).OffTime.Enable
                    .GmtDirection = source(index).OffTime.GmtDirection
                    .Hour = source(index).OffTime.Hour
                    .Minute = source(index).OffTime.Minute
                End With
            End With

            retParam.Add(ws)

        Next

        Return retParam

    End Function

    ''' <summary>
    ''' dest's OnTime and OffTime must already exist, because only their fields are assigned.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As PermissionV34.CLunchTime, ByRef dest As PermissionV511s.CLunchTime) As PermissionV511s.CLunchTime

        If dest Is Nothing Then
            dest = New PermissionV511s.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As PermissionV34.COverTime, ByRef dest As PermissionV511s.COverTime) As PermissionV511s.COverTime

        If dest Is Nothing Then
            dest = New PermissionV511s.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as-is together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
