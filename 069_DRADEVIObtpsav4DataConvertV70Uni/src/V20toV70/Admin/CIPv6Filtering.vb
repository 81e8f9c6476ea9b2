' Copies v2 IP filtering admission and rejection settings straight into the IPv6 admission and
' rejection sections of a V70 filtering object, without the multi-version converter chain.
' ConvertItem walks each v2 address range list and calls ConvertList to build one V70 range per
' entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace V20toV70.Admin
Public Class CIPv6Filtering

#Region " Methods "

#Region " Public Shared Methods(Convert) "
    '---Convert(1 object)---
    'dest = Nothing:Set value dest and return dest
    'dest = not Nothing--> Moving           : Set value dest and return dest
    '                  --> Over Write Moving: Set value dest and return dest
    Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
        ' A single index variable serves both loops, and each For resets it to 0.
        Dim index As Integer = 0
        ' Because dest is ByRef, a newly created object here also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '---IPv6 Admission---
            With .IPv6Admission
                ' Admission maps to IPv6Admission and Rejection maps to IPv6Rejection. No other
                ' part of dest is set by this method.
                .IsEnable = source.Admission.IsEnable
                ' For an empty list, Count - 1 is -1, so the loop body is skipped and nothing is
                ' appended.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Add appends to the list already in dest. Calling this twice with the same
                    ' dest therefore repeats the ranges: two v2 admission ranges converted twice
                    ' leave four entries.
                    .AddressRangeList.Add( _
                        ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With

            '---IPv6 Rejection---
            With .IPv6Rejection
                .IsEnable = source.Rejection.IsEnable
                ' The rejection loop follows the same rules as the admission loop: an empty list
                ' appends nothing and existing entries are kept.
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add( _
                        ConvertList(source.Rejection.AddressRangeList(index)))
                Next
            End With
        End With

        Return dest

    End Function

    '---Convert(1 collection)---
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        ' Only Index, StartAddress and EndAddress are copied, and each call returns a new range
        ' object.
        Return New CFilteringAddressRange With { _
                    .Index = source.Index, _
                    .StartAddress = source.StartAddress, _
                .EndAddress = source.EndAddress}
    End Function

#End Region

#End Region

End Class
End Namespace
