' Converts administrator settings from V34 to V611 data objects. These cover IP filtering, with
' its admission and rejection address ranges, and the weekly timer, with its per-day on/off
' settings, lunch time, overtime password and print permissions. Each ConvertItem takes a V34
' source and a ByRef V611 destination, creates the destination when it is Nothing, copies into it
' and returns it. Nested parts are delegated to the class's own ConvertList, ConvertLunchTime and
' ConvertOverTime helpers. The two classes treat lists already on the destination differently: IP
' filtering appends to them, while the weekly timer replaces its list outright.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common


Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V34toV611.Common.CCommon

Namespace V34toV611.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' Admission and Rejection are filled the same way: the enable flag is copied, and every
        ''' source range is appended through ConvertList to the destination's existing
        ''' AddressRangeList. Nothing is cleared first, so a reused dest holding two admission
        ''' ranges ends with five after a source with three, and calling this twice on the same dest
        ''' duplicates every range. The Admission and Rejection objects and their lists must already
        ''' exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            ' Both loops share this counter, and each For resets it to 0.
            Dim i As Integer = 0
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' VIP-V61-03-1060 Add start
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source index order. Each range's Index property
                        ' is copied separately by ConvertList and is not renumbered.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                    ' VIP-V61-03-1060 Add end
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' VIP-V61-03-1060 Add start
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                    ' VIP-V61-03-1060 Add end
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V611 range on every call, copying Index, StartAddress and EndAddress
        ''' verbatim without comparing the start with the end.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class

    Public Class CWeeklyTimer
        ''' <summary>
        ''' Unlike CIPFiltering, this always replaces the settings list on dest with a new
        ''' collection, so entries on a reused dest never survive. LunchTime and OverTime are handed
        ''' to their helpers as dest's current objects, which are reused when present and created
        ''' when Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source gives an empty new collection, so dest's previous list is not
                ' kept.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The helper's return value is assigned back to the same property, so a newly
                ' created object ends up on dest either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    ' Permission must already exist on dest; only its FaxPrint and PcPrint flags
                    ' are copied.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Produces one new V611 setting per source entry, in the same order. It copies IsEnable,
        ''' Week, and the enable flag, GmtDirection, Hour and Minute of both OnTime and OffTime, all
        ''' without range checks. Zero entries give an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmp As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To source.Count - 1
                ' A new object per iteration keeps each added setting distinct; reusing tmp would
                ' make every list entry the same instance.
                tmp = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmp
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week
                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With
                End With
                dest.Add(tmp)
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Reuses dest when one is given, so its OnTime and OffTime must already exist. For each of
        ''' them, only the enable flag, GmtDirection, Hour and Minute are copied.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag into dest,
        ''' creating dest when it is Nothing; the password is copied verbatim.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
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
