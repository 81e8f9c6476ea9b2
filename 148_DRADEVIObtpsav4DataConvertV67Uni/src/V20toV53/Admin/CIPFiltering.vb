' Converts IP filtering settings and their address ranges from V20 to V53 by running the V20toV23,
' V23toV30 and V30toV53 converters in that order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV53.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Dim V30Object As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate hops get Nothing as their destination; only the V30toV53 step sees
            ' dest.
            V30Object = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(V30Object, dest)


        End Function

        Public Shared Function ConvertList(source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range takes no destination at any hop; each step's return value feeds
            ' the next, innermost first.
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))


        End Function


    End Class

End Namespace
