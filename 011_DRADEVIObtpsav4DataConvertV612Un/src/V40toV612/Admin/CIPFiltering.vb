' Converts V40 IP filtering settings to V612. ConvertItem copies the enable flag of both the
' admission and rejection parts. It also appends each of their address ranges, converted one by
' one by ConvertList.
Namespace V40toV612.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Convert IPFiltering
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <param name="dest">dest Data</param>
        ''' <returns>dest Data</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object that the caller's variable also receives.
            ' Ranges are appended with Add rather than replacing the lists, so a dest that already
            ' holds ranges keeps them, with the converted ones after them in source order.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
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

            Return dest

        End Function

        ''' <summary>
        '''  ConvertList
        ''' </summary>
        ''' <param name="source">source Data</param>
        ''' <returns>dest Data</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new V612 range, copying Index and both end addresses unchanged.
            Dim dest As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest

                .Index = source.Index

                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return dest
        End Function

    End Class

End Namespace
