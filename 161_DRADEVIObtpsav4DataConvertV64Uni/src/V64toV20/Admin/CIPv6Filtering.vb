' Converts the IPv6 part of a V64 address filtering setting into a V20 filtering setting. Unlike
' the sibling converters, it skips the V64-to-V30 and V30-to-V23 stages. Instead it copies the
' IPv6 admission and rejection data by hand into a V23 filtering object, then lets the V23-to-V20
' converter produce the result. ConvertList supplies the per-range copies used while that V23
' object is built.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter

Namespace V64toV20.Admin
    Public Class CIPv6Filtering

#Region "ItemConvert"
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' This V23 object is the input for the final stage. Only the IPv6 fields of source are
            ' read, so none of the V64 source's other filtering data reaches the result.
            Dim ipsv6_filtering As New DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            With ipsv6_filtering

                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable

                    ' For an empty list, Count - 1 is -1, so the loop body never runs and no
                    ' ranges are added.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                    Next i

                End With


                ' Same copy as for admission, using the rejection side; i is reused as the loop
                ' counter.
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable

                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                    Next i

                End With

            End With

            Return V23toV20.Admin.CIPFiltering.ConvertItem(ipsv6_filtering, dest)

        End Function
#End Region

#Region "Convert List"
        ''' <summary>
        ''' Builds a new V23 range that carries Index, StartAddress and EndAddress from the V64
        ''' range. The addresses are assigned as they are, with no format check.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
#End Region


    End Class
End Namespace
