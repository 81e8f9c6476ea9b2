Imports V345Network = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports V53Network = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V345toV53.Admin
    ''' <summary>
    ''' Maps IP filtering settings, which are separate admission and rejection address-range lists.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' A new IP filtering setting is added and returned.
        ''' </summary>
        ''' <param name="source">Copy source setting information</param>
        ''' <param name="dest">Copy destination setting information</param>
        ''' <returns>Copy destination IP filtering setting information</returns>
        Public Shared Function ConvertItem(ByVal source As V345Network.CIPFiltering, ByRef dest As V53Network.CIPFiltering) As V53Network.CIPFiltering
            Dim i As Integer = 0

            ' When dest is passed in, its range lists are not cleared. Source ranges are appended
            ' after any existing entries, so converting twice into the same dest duplicates them.
            If dest Is Nothing Then dest = New V53Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Each range is copied as a new object in source order. The Index values come
                    ' from the source and are not renumbered.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        '2016/06/07 Added Start
        'Bug #46262 Sending many import/export settings files at one time devices will be lock with accumualted scenario
        Public Shared Function ConvertList(ByVal sourceList As V345Network.Parameter.CFilteringAddressRange) As V53Network.Parameter.CFilteringAddressRange
            ' A new range object is made each time, so the result never shares an instance with
            ' the source list.
            Dim dest As V53Network.Parameter.CFilteringAddressRange
            dest = New V53Network.Parameter.CFilteringAddressRange()
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
        '2016/06/07 Added End
    End Class
End Namespace
