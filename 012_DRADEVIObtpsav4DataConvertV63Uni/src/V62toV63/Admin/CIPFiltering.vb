' Copies IP filtering settings from V62 to V63: the admission and rejection sides each get their
' enable flag and every address range. ConvertList builds one new V63 range for each V62 range.
Namespace V62toV63.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Ranges are appended to dest's existing lists, which are not cleared first, so a dest
        ''' already holding 1 admission range and a source with 2 ends up with 3. When dest is
        ''' Nothing, a new object is created and also returned through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'Admin-Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' An empty source list gives an upper bound of -1, so no range is added.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                'Admin-Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim rtnObj As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With rtnObj
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return rtnObj
        End Function

    End Class
End Namespace
