' Converts IP filtering settings and filtering address ranges from V53 to V20 by running them
' through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Namespace V53toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Intermediate V30 and V23 objects are built fresh, and only the final stage receives
            ' the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range list passes through the three list converters with no destination, and the
            ' last stage's result is returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function
    End Class
End Namespace
