' Converts V66 IP filtering settings, made of an Admission and a Rejection section each with an
' enable flag and a list of address ranges, into the V72 form. ConvertItem copies both sections
' and calls ConvertList once per range to build each V72 range.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V66toV72.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Creates dest when it is Nothing and hands it back through the ByRef parameter. Ranges are
    ''' appended to dest's existing lists rather than replacing them, so a dest that already holds
    ''' ranges ends up with both old and converted entries.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V66.AdminSetting.Network.CIPFiltering, ByRef dest As V72.AdminSetting.Network.CIPFiltering) As V72.AdminSetting.Network.CIPFiltering
        Dim lsIingtIndex As Integer = 0

        If dest Is Nothing Then
            dest = New V72.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' The upper bound of Count - 1 makes the loop run zero times for an empty range
                ' list.
                For lsIingtIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lsIingtIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For lsIingtIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lsIingtIndex)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Despite its parameter name, takes a single range and returns a new V72 range carrying the
    ''' same index, start address and end address.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V66.AdminSetting.Network.Parameter.CFilteringAddressRange) As V72.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objDataRestrictedFunction As New V72.AdminSetting.Network.Parameter.CFilteringAddressRange

        With objDataRestrictedFunction
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return objDataRestrictedFunction
    End Function

End Class
End Namespace
