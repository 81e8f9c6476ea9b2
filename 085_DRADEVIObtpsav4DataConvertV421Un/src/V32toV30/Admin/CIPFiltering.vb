' Copies IP filtering settings from V32 to V30 field by field. ConvertItem copies the enable flag
' and each address range of the admission list, then of the rejection list. ConvertList copies one
' range's index, start address and end address.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v3
Namespace V32toV30.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0
        ' dest is ByRef, so a new object created here for a Nothing dest also reaches the caller.
        If dest Is Nothing Then
            dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced. For example, a dest already holding two
                ' admission ranges plus a source with three ends with five, with the source ranges
                ' in order after the existing ones.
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
        ConvertItem = dest
    End Function

    Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        ConvertList = dest
    End Function

End Class
End Namespace
