' Converts V3.4.5 IP-filtering settings and their address-range lists to V4.0 by handing the
' V345toV53 result straight to V53toV40.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V345toV40.Admin
    ''' <summary>V3.4.5 to V4.0: IPFiltering through V345toV53, V53toV40.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Network.CIPFiltering, ByRef dest As Dst.AdminSetting.Network.CIPFiltering) As Dst.AdminSetting.Network.CIPFiltering
            ' A new V5.3 CIPFiltering receives the intermediate copy, so the caller's dest is
            ' written only by the V53toV40 stage.
            Return ToV40.Admin.CIPFiltering.ConvertItem(ToV53.Admin.CIPFiltering.ConvertItem(source, New ToV53Obj.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range list needs no destination object: each stage takes only a source and
            ' returns the converted list.
            Return ToV40.Admin.CIPFiltering.ConvertList(ToV53.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
