Namespace V422toV611.Admin
    '/*++
    '
    ' Module Name:
    '
    '   CIPFiltering.vb
    '
    ' Abstract:
    '
    '   This module provides all the utility functions related with IP Address Filtering conversion
    '
    '--*/

    Public Class CIPFiltering

        '/*++
        ' * Name: ConvertItem
        ' *
        ' * Description
        ' *	Convert from V422 CIPFiltering data to V611CIPFiltering data
        ' *
        ' * Arguments:
        ' *	source : V422 CIPFiltering 
        ' *	dest : V611 CIPFiltering data
        ' * Return Value:
        ' *	set V611CIPFiltering data to Return.
        ' *--*/
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            ' Ranges are appended to whatever dest already holds because neither list is cleared.
            ' Converting into the same dest twice therefore holds every range twice.
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list, 0 To -1 runs no iteration and the destination
                    ' list keeps its current content.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        '/*++
        ' * Name: ConvertList
        ' *
        ' * Description
        ' *	Convert from V422 AddressRange to V611 AddressRange
        ' *
        ' * Arguments:
        ' *	sourceList : V422 AddressRange
        ' *
        ' * Return Value:
        ' *	set V611AddressRange data to Return.
        ' *--*/
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call creates a new range. Index and both addresses are copied as they are, with
            ' no renumbering and no check of their order or format.
            Dim dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest

        End Function

    End Class

End Namespace
