' Converts IP filtering settings and address ranges from V23 to V53. Each first converts to V30
' with the v3 DataConvertV30 namespace, then converts that result with the V30toV53 converter. The
' intermediate V30 objects are local, so each call is self-contained and the two steps always run
' in that order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CIPFiltering = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
Imports V30CIPFiltering = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
Imports V53CIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
Imports V23CFilteringAddressRange = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports V30CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports V53CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV53.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As V23CIPFiltering, _
                             ByRef dest As V53CIPFiltering) As V53CIPFiltering

            Dim target As V30CIPFiltering
            ' The V30 step gets Nothing as dest, so only the returned target carries data forward
            ' to the second step.
            target = V30.CIPFiltering.ConvertItem(source, Nothing)

            Return V30toV53.Admin.CIPFiltering.ConvertItem(target, dest)


        End Function

        Public Shared Function ConvertList(ByVal source As V23CFilteringAddressRange) As V53CFilteringAddressRange
            Dim fa As V30CFilteringAddressRange
            fa = V30.CIPFiltering.ConvertList(source)

            ' An address range goes through the same two steps; fa exists only between them.
            Return V30toV53.Admin.CIPFiltering.ConvertList(fa)
        End Function

    End Class 'CIPFiltering

End Namespace
