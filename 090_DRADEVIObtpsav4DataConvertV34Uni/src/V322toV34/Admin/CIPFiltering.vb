' Converts V3.2.2 CIPFiltering data to V3.4 by feeding each DataConvertV322 result straight into
' DataConvertV34. SrcNetwork and DstNetwork alias the V3.2.2 and V3.4 network namespaces.
Imports SrcNetwork = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DstNetwork = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Namespace V322toV34.Admin
    ''' <summary>
    ''' V3.2.2 data reaches V3.4 through V4.0: the V322toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Nothing goes to the V4.0 step as its target; only the V40toV34 step gets the caller's
        ''' ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcNetwork.CIPFiltering, ByRef dest As DstNetwork.CIPFiltering) As DstNetwork.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' There is no destination here; the V3.4 range is only returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As SrcNetwork.Parameter.CFilteringAddressRange) As DstNetwork.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
