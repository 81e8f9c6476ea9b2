' Converts IP filtering settings from the DataObjectV5211 model to the DataObjectV521 model.
' ConvertItem copies the admission and rejection switches and turns each address range into a new
' destination range through ConvertList.
Namespace V5211toV521.Admin
Public Class CIPFiltering
    ''' <summary>変換処理</summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0

        ' When dest is Nothing, a new object is created and handed back to the caller through
        ' ByRef. An existing dest is filled in place.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable                       'Admission
                ' Ranges are appended, so a reused dest keeps any ranges it already held and the
                ' source ranges follow them. An empty source list runs the loop zero times.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable                       'Rejection
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next
            End With
        End With

        Return dest

    End Function

    ''' <summary>変換処理</summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            ' Index is copied from the source range and is not renumbered to match the range's
            ' position in the destination list.
            .Index = sourceList.Index                       'indexNo
            .StartAddress = sourceList.StartAddress         'IPStatAddress
            .EndAddress = sourceList.EndAddress             'IPEndAddress
        End With
        Return destList

    End Function

End Class
End Namespace
