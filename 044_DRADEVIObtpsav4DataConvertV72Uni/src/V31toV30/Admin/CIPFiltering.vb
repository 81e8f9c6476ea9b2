' Converts V31 IP filtering settings to V30 by forwarding to the v3 V31toV30 CIPFiltering
' converter. ConvertItem handles the whole filtering object with a target held by the caller.
' ConvertList handles the filtering address range part. Both return the v3 result without change.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network

Namespace V31toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
