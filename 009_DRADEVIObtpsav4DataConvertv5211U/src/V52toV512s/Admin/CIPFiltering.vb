' Copies IP filtering settings, namely the enable flag and address-range list for both the allow
' and deny sides, from one CIPFiltering object into another.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports NetworkSetting = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network

Namespace V52toV512s.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As NetworkSetting.CIPFiltering, ByRef dest As NetworkSetting.CIPFiltering) As NetworkSetting.CIPFiltering
            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object, which the caller sees through ByRef and
            ' which is also returned.
            If dest Is Nothing Then dest = New NetworkSetting.CIPFiltering

            With dest
                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, in source order, to whatever dest's list already holds;
                    ' each is a new object from ConvertList, and an empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                '拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As CFilteringAddressRange
            ' Builds a separate range object holding Index, StartAddress and EndAddress, so dest
            ' never holds the source's range instances.
            Dim dest As New CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class

End Namespace
