' Converts V322 IP filtering settings to V30 by copying each part by hand: the enable flag and the
' address ranges of both the admission and rejection lists. Each range is turned into a new V30
' range object by ConvertList.
Namespace V322toV30.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' A missing dest is created here, so callers may pass Nothing; a supplied dest is filled
        ' in place and also returned.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                Dim i As Int32
                ' Ranges are appended in source order after any entries dest already holds, so a
                ' source list with 0 ranges adds none.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next i
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                Dim i As Int32
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next i

            End With
        End With

        ConvertItem = dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Converts a single range, copying Index, StartAddress and EndAddress unchanged into a new
        ' V30 object.
        Dim destRange As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destRange
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        ConvertList = destRange

    End Function
End Class
End Namespace
