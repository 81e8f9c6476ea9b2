' Converts IP filtering settings and their address-range lists from the V50 object model down to
' the V20 model. It does so by chaining three single-step converters, V50 to V30, V30 to V23, then
' V23 to V20, with each step's result feeding the next.
Namespace V50toV20.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V2.DataObject.Device.AdminSetting.Network.CIPFiltering) As V2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

        Dim destV23 As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

        ' The V30 and V23 intermediates are passed as Nothing. Only the caller's dest is offered,
        ' to the last step, and it is handed over as given, even when it is Nothing.
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, destV30), destV23), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function

End Class
End Namespace
