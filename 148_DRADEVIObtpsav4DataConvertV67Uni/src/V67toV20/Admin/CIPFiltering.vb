' Converts IP filtering settings from the V67 model to the V20 model. CIPFiltering sends items and
' address ranges through the V67, V30, V23, V20 converter chain. CIPv6Filtering instead builds the
' V23 object itself from the source's IPv6 settings and uses only the chain's last stage.
Namespace V67toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering _
            , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30, Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CIPFiltering.ConvertList(sourceList)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23)

        End Function

    End Class

    Public Class CIPv6Filtering

        ''' <summary>
        ''' Reads only IPv6Admission and IPv6Rejection from source. It places them into the
        ''' Admission and Rejection parts of a V23 object, so the V20 result carries the IPv6 rules
        ''' in those general slots.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering _
            , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            Dim dest23 As New v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            With dest23
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable

                    ' Ranges are appended in source order. For example, three ranges give i = 0,
                    ' 1, 2 and three entries. With an empty list, Count - 1 is -1 and the body
                    ' never runs.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable

                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            ' dest reaches only the V23toV20 stage, which produces the final V20 object.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(dest23, dest)

        End Function

        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress as they are, with no checks or reformatting.
        ''' Unlike CIPFiltering.ConvertList, it returns the V23 range type that ConvertItem's V23
        ''' lists hold.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest23 As New v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest23
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest23

        End Function
    End Class

End Namespace
