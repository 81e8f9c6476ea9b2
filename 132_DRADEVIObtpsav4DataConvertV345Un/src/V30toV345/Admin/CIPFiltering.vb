' Converts V3.0 network IP filtering settings to V3.4.5 by passing them through the V3.0 to V4.0,
' V4.0 to V5.3 and V5.3 to V3.4.5 converters in turn.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53
Imports ToV345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV345
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V30toV345.Admin
    ''' <summary>V3.0 to V3.4.5: IPFiltering through V30toV40, V40toV53, V53toV345.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Network.CIPFiltering, ByRef dest As Dst.AdminSetting.Network.CIPFiltering) As Dst.AdminSetting.Network.CIPFiltering
            ' Fresh V4.0 and V5.3 objects serve as intermediates, and only the final dest belongs
            ' to the caller. If an earlier stage throws, the last stage never runs and this call
            ' leaves dest as it was.
            Return ToV345.Admin.CIPFiltering.ConvertItem(ToV53.Admin.CIPFiltering.ConvertItem(ToV40.Admin.CIPFiltering.ConvertItem(source, New ToV40Obj.AdminSetting.Network.CIPFiltering), New ToV53Obj.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return ToV345.Admin.CIPFiltering.ConvertList(ToV53.Admin.CIPFiltering.ConvertList(ToV40.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
