' Converts v2 network CIPFiltering settings to the V53 model by passing them through the V20toV23,
' V23toV30 and V30toV53 converters in that order. ConvertItem gives the two inner stages Nothing
' as their destination and gives the final stage the caller's dest. ConvertList chains the three
' ConvertList calls for one CFilteringAddressRange object and takes no destination at all.
Namespace V20toV53.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' The argument is a single CFilteringAddressRange object rather than a collection type.
        ''' Each stage's return value becomes the next stage's only input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function

    End Class

End Namespace
