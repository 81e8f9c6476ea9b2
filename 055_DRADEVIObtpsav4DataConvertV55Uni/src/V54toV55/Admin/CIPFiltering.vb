' Converts IP filtering settings from V54 to V55. ConvertItem copies the enable flag and the
' address ranges of both the Admission and the Rejection side, and ConvertList builds one new V55
' range for each V54 range.
Imports V55Network = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports V54Network = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network

Namespace V54toV55.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As V54Network.CIPFiltering, _
                                           ByRef dest As V55Network.CIPFiltering) As V55Network.CIPFiltering
            Dim i As Integer = 0

            ' Create destination object as necessary
            If dest Is Nothing Then dest = New V55Network.CIPFiltering

            'Convert from v54 to v55
            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing list, so a dest passed in with ranges
                    ' keeps them and gets the source ranges after them. An empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As V54Network.Parameter.CFilteringAddressRange) As V55Network.Parameter.CFilteringAddressRange
            ' Returns a new range holding copies of Index, StartAddress and EndAddress.
            Dim dest As New V55Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function
    End Class

End Namespace
