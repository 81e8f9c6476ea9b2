' Copies V322 IP filtering settings to V30 by hand, without any intermediate version. ConvertItem
' copies the enable flag of the admission and rejection sections and sends each address range
' through ConvertList. ConvertList copies the index, start address and end address into a new V30
' range.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV30.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace V322toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a caller passing Nothing also gets the newly created object back
            ' through the argument, as well as through the return value.
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced. With two source ranges and a dest list
                    ' that already holds one, the result holds three. A zero count skips the loop.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new V30 range is created on each call, so no range object is shared between source
            ' and destination.
            Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
