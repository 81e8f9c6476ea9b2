' Converts IP filtering settings and their filtering address range from V30 to V20. The V30 value
' goes through the V30toV23 CIPFiltering converter in DataConvertV521, and the V23 result is
' handed to the V23toV20 converter in DataConvertV23.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is passed as the intermediate destination, so the V23 object exists only for
            ' this call, and the caller's ByRef dest is used only by the second step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
