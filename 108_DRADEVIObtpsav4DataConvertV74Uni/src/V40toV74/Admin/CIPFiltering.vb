' Converts V40 IP filtering settings to V74. The admission and rejection parts each keep their
' on/off flag and have every address range copied through ConvertList.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V74.Device.AdminSetting.Network.CIPFiltering) As V74.Device.AdminSetting.Network.CIPFiltering
            Dim iCount As Integer=0

            If dest Is Nothing Then
                dest = New V74.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    '// ON/OFF
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add and the list is not cleared first. If dest
                    ' already holds ranges, they stay ahead of the copied ones; an empty source
                    ' list adds nothing.
                    For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(iCount)))
                    Next
                End With

                With .Rejection
                    '// ON/OFF
                    .IsEnable = source.Rejection.IsEnable
                    For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(iCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a new V74 range on each call, copying Index, StartAddress and EndAddress
            ' unchanged.
            Dim oAddressRange As New V74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With oAddressRange
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return oAddressRange
        End Function
    End Class
End Namespace
