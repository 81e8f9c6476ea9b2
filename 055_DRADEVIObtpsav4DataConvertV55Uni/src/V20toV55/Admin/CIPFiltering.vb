' Converts v2 IP filtering settings to V55 in two ways. CIPFiltering routes items and address
' ranges through the V20-to-V23-to-V30-to-V55 converter chain. CIPv6Filtering copies the v2
' admission and rejection rules by hand into the V55 IPv6Admission and IPv6Rejection sections, and
' converts each address range with its own ConvertList.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports CnvV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports CnvV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports CnvV55 = DRADEVIO.bt.psa.v4.DataConvertV55

Namespace V20toV55.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As V55.Device.AdminSetting.Network.CIPFiltering _
                                ) As V55.Device.AdminSetting.Network.CIPFiltering

            Return CnvV55.UnityToUnity.V30toV55.Admin.CIPFiltering.ConvertItem(CnvV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(CnvV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' No stage here receives a destination, and the result is whatever the V55 stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                               ) As V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return CnvV55.UnityToUnity.V30toV55.Admin.CIPFiltering.ConvertList(CnvV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(CnvV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function

    End Class

    Public Class CIPv6Filtering

        ''' <summary>
        ''' Takes the same v2 type as CIPFiltering.ConvertItem, but fills the IPv6 sections of dest
        ''' directly instead of using the converter chain.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As V55.Device.AdminSetting.Network.CIPFiltering _
                                ) As V55.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef, so an object created here also becomes the caller's variable.
            If (dest Is Nothing) Then
                dest = New V55.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced. For example, a source with 2 admission
                    ' ranges and a dest already holding 1 gives 3 ranges, and an empty source list
                    ' adds nothing.
                    For i As Integer = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        ' The unqualified ConvertList resolves to CIPv6Filtering.ConvertList,
                        ' which is a direct field copy, not the chained version.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i As Integer = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function


        Public Shared Function ConvertList(ByVal source As Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                               ) As V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Returns a new range object each time, copying Index, StartAddress and EndAddress
            ' unchanged.
            Dim objDest As New V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With objDest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return objDest

        End Function

    End Class

End Namespace
