' Exposes the V3.2-to-V2.0 IP filtering conversion in this namespace by forwarding both calls
' unchanged to the v3 DataConvertV32 library's CIPFiltering.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V32toV20.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef and is passed straight through, so an object assigned to it by the callee
        ''' can reach the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' This converts a filtering address range and returns the library's result as is.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class

End Namespace
