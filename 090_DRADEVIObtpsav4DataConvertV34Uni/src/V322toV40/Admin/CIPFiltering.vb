' Routes V3.22-to-V4.0 conversion of network IP-filtering settings to DataConvertV322 without
' adding logic. The aliases name the V3.22 and V4.0 AdminSetting.Network namespaces that serve as
' source and destination.
Imports SrcNetwork = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DstNetwork = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Namespace V322toV40.Admin
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Nothing is done to dest here; what it and the returned object hold is decided by the
        ''' delegated ConvertItem.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcNetwork.CIPFiltering, ByRef dest As DstNetwork.CIPFiltering) As DstNetwork.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The address-range object is passed on without inspection, and its converted form comes
        ''' back.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As SrcNetwork.Parameter.CFilteringAddressRange) As DstNetwork.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
