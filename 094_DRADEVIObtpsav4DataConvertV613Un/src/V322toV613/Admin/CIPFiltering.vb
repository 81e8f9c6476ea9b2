' Copies V322 IP filtering settings into the V613 model. ConvertItem handles the enable flag and
' both the allow and deny lists, and it uses ConvertList to build a new range object for each
' address range.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace V322toV613.Admin

    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            'Destが無い場合データを作成
            If (dest Is Nothing) Then
                dest = New DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '許可IPアドレス範囲
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Converted ranges are appended to the destination's existing list, which
                        ' is not cleared first. Passing a dest that already holds two ranges with
                        ' three source ranges therefore leaves five. An empty source list adds
                        ' nothing, because the loop from 0 to -1 does not run.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                '拒否IPアドレス範囲
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new range carrying the same index, start address and end address
            ' as the source.
            Dim filtering As New DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            filtering.Index = source.Index
            filtering.StartAddress = source.StartAddress
            filtering.EndAddress = source.EndAddress

            Return filtering

        End Function

    End Class




End Namespace
