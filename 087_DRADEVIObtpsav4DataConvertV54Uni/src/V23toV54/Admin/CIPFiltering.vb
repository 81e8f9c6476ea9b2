' Upgrades IP filtering settings from V23 to V54 in two hops through V30. ConvertItem converts the
' whole filtering object and ConvertList converts one address-range parameter. Both return
' whatever the V30toV54 Admin converter produces from the intermediate V30 value.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V23toV54.Admin

    Public Class CIPFiltering

        'convert IP Filtering
        Public Shared Function _
        ConvertItem(ByVal source As V23.AdminSetting.Network.CIPFiltering, _
                           ByRef dest As AdminSetting.Network.CIPFiltering) As AdminSetting.Network.CIPFiltering

            Dim SourceDataV23 As V23.AdminSetting.Network.CIPFiltering = source
            Dim SourceDataV30 As V30.AdminSetting.Network.CIPFiltering
            Dim DestDataV30 As V30.AdminSetting.Network.CIPFiltering = Nothing
            ' DestDataV30 holds Nothing and is passed only as the first hop's destination
            ' argument. The value carried on to the V54 hop is the return value.
            SourceDataV30 = V23toV30.Admin.CIPFiltering.ConvertItem(SourceDataV23, DestDataV30)

            Return V30toV54.Admin.CIPFiltering.ConvertItem(SourceDataV30, dest)
        End Function

        Public Shared Function _
        ConvertList(ByVal source As V23.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim sourceV30Tmp As V30.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' ConvertList has no destination parameter at either hop, so the V54 range is entirely
            ' the second hop's return value.
            sourceV30Tmp = V23toV30.Admin.CIPFiltering.ConvertList(source)

            Return V30toV54.Admin.CIPFiltering.ConvertList(sourceV30Tmp)
        End Function

    End Class
End Namespace
