' Converts v2 IP filtering settings to the V613 model in two ways. CIPFiltering routes the filter
' object and its address ranges through the V20toV23, V23toV30 and V30toV613 converters. Its calls
' are fully qualified because the imported namespace also holds a class named CIPFiltering.
' CIPv6Filtering skips the chain and copies the v2 admission and rejection lists directly into the
' V613 IPv6 admission and rejection sections, one range at a time.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin

Namespace V20toV613.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem( _
                                                                                source, Nothing), oTemp), dest)
        End Function

        ''' <summary>
        ''' Passes only source at each stage; the range returned by the last stage is the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList( _
                                                                                source)))
        End Function

    End Class

    Public Class CIPv6Filtering
        ''' <summary>
        ''' A Nothing dest is replaced with a new object, and because dest is ByRef the caller's
        ''' variable then points to it too. source, its Admission and Rejection, and dest's
        ''' IPv6Admission and IPv6Rejection with their AddressRangeList must all be non-Nothing.
        ''' Ranges are appended with Add, so a reused dest keeps its old entries: two existing
        ''' ranges plus three v2 ranges gives five.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' ConvertList here binds to this class's own method, which copies fields
                        ' directly, not to CIPFiltering.ConvertList. An empty source list makes
                        ' the upper bound Count - 1 = -1, so the loop adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'Rejection
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Creates a separate range object on every call. Index is copied as is, not
            ' renumbered, so the V613 entries keep the v2 index values.
            Return New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With _
            {
                .Index = source.Index,
                .StartAddress = source.StartAddress,
                .EndAddress = source.EndAddress
            }

        End Function

    End Class
End Namespace
