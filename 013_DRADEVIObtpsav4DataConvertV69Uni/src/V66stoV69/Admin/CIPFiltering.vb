' Converts IP filtering settings from the V66s model to the V69 model. ConvertItem copies the
' enable flags of the admission and rejection lists and passes each address range through
' ConvertList, which builds a new V69 range with the same index, start and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network
Imports v4 = DRADEVIO.bt.psa.v4

Namespace V66stoV69.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Ranges are appended to dest's existing lists, which are never cleared. A dest that already
    ''' holds ranges ends up with old and new entries together.
    ''' </summary>
    Public Shared Function ConvertItem(source As v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering
        Dim n As Integer = 0

        If dest Is Nothing Then dest = New v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Copying by index keeps source order. A source with two admission ranges adds
                ' exactly two, and an empty list adds none.
                For n = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(n)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For n = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(n)))
                Next
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(sourceList As v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim rtn As New v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With rtn
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return rtn
    End Function
End Class
End Namespace
