' Converts the V401 IP filtering setting, with its admission and rejection address-range lists,
' into the V55 form. ConvertItem copies each list's enable flag and passes every range to
' ConvertList, which builds a new V55 range holding the same index, start and end address.
Namespace V401toV55.Admin
    ''' <summary>
    ''' Class for conversion of CIPFiltering.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert IPFiltering.
        ''' </summary>
        ''' <param name="source">Source date - CIPFiltering</param>
        ''' <param name="dest">Destination date - CIPFiltering</param>
        ''' <returns>Destination date - CIPFiltering</returns>
        ''' <remarks>Create object</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' An existing dest passed by the caller is filled in place and returned. Otherwise a
            ' new one is created and also handed back through the ByRef argument.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: entries already in dest's list stay ahead
                    ' of the converted ones, and an empty source list leaves the list unchanged.
                    ' Example: a dest list with 1 entry and a source list with 2 ends with 3.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Same append behaviour as the admission list, run separately for the
                    ' rejection ranges.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert AddressRangeList</summary>
        ''' <param name="sourceList">Source date - CAddressRangeList</param>
        ''' <returns>Destination date - CAddressRangeList</returns>
        ''' <remarks>Create object</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
                               DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V55 object, so the destination lists never hold V401 range
            ' instances.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
