' Converts V30 network IP filtering settings down to V20 by running the V30toV23 converter and
' feeding its V23 result to the V23toV20 converter.
Imports V30toV23 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Admin

    Public Class CIPFiltering
        Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertList takes and returns a single address-range parameter object rather than a
        ''' collection, converted through the same V23 intermediate.
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
