' Copies IP filtering settings from the V72 model into the V30 model by hand, field by field.
' ConvertItem fills the admission and rejection halves the same way. Each address range goes
' through ConvertList, which builds one new V30 range from one V72 range.
Namespace V72toV30.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                      As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' Creates the destination when the caller passes Nothing; because dest is ByRef, the
            ' caller's variable then refers to the new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admission Setting
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to the existing list, so entries already
                    ' in a supplied dest stay ahead of them; an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                ' Rejection Setting
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Only Index, StartAddress and EndAddress are carried over; every other property of
            ' the new range keeps its default.
            Return _
            New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            With {.Index = sourceList.Index, _
            .StartAddress = sourceList.StartAddress, _
            .EndAddress = sourceList.EndAddress}
        End Function
    End Class
End Namespace
