' Converts V31 IP filtering settings to V74. ConvertItem copies the enable flags of the admission
' and rejection lists and appends each source address range, converting the ranges one at a time
' through ConvertList.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV74.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V31.Device.AdminSetting.Network.CIPFiltering,
                                         ByRef dest As V74.Device.AdminSetting.Network.CIPFiltering) As V74.Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = 0
            If (dest Is Nothing) Then dest = New V74.Device.AdminSetting.Network.CIPFiltering

            With dest

                ' 制限 / 排除アドレス
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever list dest already holds, so calling this
                    ' twice on the same dest repeats the entries; an empty source list adds
                    ' nothing.
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(Index)))
                    Next
                End With

                ' 制限 / 排除アドレス
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(Index)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As V31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
                                                                                            V74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range gets a new V74 object carrying the same index and the same start and end
            ' addresses, so list positions and stored Index values match the source.
            Dim dest As New V74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest

                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With
            Return dest

        End Function

    End Class


End Namespace
