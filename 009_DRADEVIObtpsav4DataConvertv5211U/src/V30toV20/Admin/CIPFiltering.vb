' Converts version 3.0 IP filtering settings and filtering address ranges to version 2.0 by way of
' the version 2.3 model. V30toV23 runs first without a caller destination, then V23toV20 produces
' the returned object, receiving the caller's dest in the single-item case.
Namespace V30toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), _
             dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
