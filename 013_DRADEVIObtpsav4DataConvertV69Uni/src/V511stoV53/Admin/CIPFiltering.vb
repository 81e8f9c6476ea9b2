' Copies IP address filtering settings from V511s to V53. ConvertItem fills the admission and
' rejection halves, each an enable flag plus a list of address ranges, and calls ConvertList once
' per range to build the V53 range object.
Option Strict Off
Option Explicit On

Namespace V511stoV53.Admin

Public Class CIPFiltering
    ''' <summary>1 IPアドレスフィルタリングの内容を変換します。</summary>
    ''' <param name="source">変換元 IPアドレスフィルタリング</param>
    ''' <param name="dest">変換後 IPアドレスフィルタリング</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                   As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' A supplied dest is reused and its range lists are appended to, not cleared, so calling
        ' twice on the same dest repeats the ranges.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' With an empty source list, Count - 1 is -1 and the loop body does not run.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            ' Index is copied as is rather than renumbered by position in the list.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList

    End Function


End Class

End Namespace
