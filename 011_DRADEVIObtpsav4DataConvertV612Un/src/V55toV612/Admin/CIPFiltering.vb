' Copies V55 IP filtering settings into a V612 object for both the admission and the rejection
' side. ConvertItem sets each side's enable flag and appends one range per source range, each
' built by ConvertList from the index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V55toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV612


Namespace V55toV612.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering _
                                          ) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering


            Dim i As Integer = 0

            ' Passing Nothing yields a new object, and otherwise the given object is filled and
            ' also returned.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so entries already in an existing dest
                    ' stay ahead of the copied ones, and an empty source list adds nothing.
                    For i = 0 To (source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' Each call makes a new range object, so dest shares no range objects with the source.
            Dim item As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            With item
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return item

        End Function


    End Class
End Namespace
