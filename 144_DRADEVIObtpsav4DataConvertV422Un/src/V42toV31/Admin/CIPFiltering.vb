' Converts V4.2 IP filtering network settings to V3.1. Each call forwards to the V42toV31 Admin
' CIPFiltering converter, and its result is returned unchanged.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31

Namespace V42toV31.Admin


    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef, so a destination object replaced by the converter is also visible to the
        ''' caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes one address-range object, not a collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class

End Namespace
