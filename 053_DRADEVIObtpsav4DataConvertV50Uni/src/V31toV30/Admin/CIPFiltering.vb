' Converts IP filtering settings from V31 to V30, either a whole filtering item or an address
' range list, by forwarding each call with unchanged arguments to the matching CIPFiltering method
' in the DataConvertV31 library and returning that method's result as is.
Namespace V31toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class

End Namespace
