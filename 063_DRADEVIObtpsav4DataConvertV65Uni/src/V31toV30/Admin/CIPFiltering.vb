' Converts V31 IP filtering settings to V30 form by forwarding to the V31 converter library.
' ConvertItem handles a whole filtering setting and ConvertList handles an address range. Results
' come back unchanged, and no conversion logic runs in this class.
Imports CIPFiltering30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
Imports CIPFiltering31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
Imports CFilteringAddressRange30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CFilteringAddressRange31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CIPFilteringConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering

Namespace V31toV30.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As CIPFiltering31, ByRef dest As CIPFiltering30) As CIPFiltering30
        Return CIPFilteringConverterV31.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange31) As CFilteringAddressRange30
        Return CIPFilteringConverterV31.ConvertList(sourceList)
    End Function

End Class
End Namespace
