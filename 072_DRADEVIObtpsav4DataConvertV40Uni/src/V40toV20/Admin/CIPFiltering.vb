' Converts V4.0 IP filtering settings and their filtering address-range parameter to V2.0 in two
' chained calls: V40toV30 first, then the v3 V30toV20 converter. Neither method keeps state or
' checks its input. Null or empty input is therefore handled however those two steps handle it.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports ParamObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Admin

Namespace V40toV20.Admin
    ''' <summary>
    ''' V4.0 data reaches V2.0 through V3.0, as this part's V40toV20 CConvertDevice does: the V40toV30 step, then the v3 DataConvertV30 V30toV20 step.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The V3.0 intermediate is built with Nothing as its destination and exists only for this
        ''' call. The caller's dest is forwarded to the V30toV20 step alone.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4Object.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The address-range object takes no destination. The result is whatever the V30toV20
        ''' ConvertList builds from the V3.0 range.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As ParamObject.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
