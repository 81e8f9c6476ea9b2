' Converts v3.0 IP filtering settings to v4.1. The data passes through the v3.0-to-v4.0,
' v4.0-to-v5.3 and v5.3-to-v4.1 converters in that order, and each stage's output feeds the next.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV53
Imports ToV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV41
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V30toV41.Admin
    ''' <summary>V3.0 to V4.1: IPFiltering through V30toV40, V40toV53, V53toV41.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Network.CIPFiltering, ByRef dest As Dst.AdminSetting.Network.CIPFiltering) As Dst.AdminSetting.Network.CIPFiltering
            ' New v4.0 and v5.3 CIPFiltering objects act as per-call targets for the first two
            ' stages. dest is written only by the last stage.
            Return ToV41.Admin.CIPFiltering.ConvertItem(ToV53.Admin.CIPFiltering.ConvertItem(ToV40.Admin.CIPFiltering.ConvertItem(source, New ToV40Obj.AdminSetting.Network.CIPFiltering), New ToV53Obj.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list goes through each stage's ConvertList in turn. If any stage
            ' throws, the exception propagates and nothing is returned.
            Return ToV41.Admin.CIPFiltering.ConvertList(ToV53.Admin.CIPFiltering.ConvertList(ToV40.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
