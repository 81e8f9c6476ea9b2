' Converts V3.0 network IP filtering settings and their filtering address ranges to V4.01. It runs
' the V3.0-to-V4.0 converter and feeds that output into the V4.0-to-V4.01 converter.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V30toV401.Admin
    ''' <summary>V3.0 to V4.01: IPFiltering through V30toV40, V40toV401.</summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The V4.0 intermediate is a new object on each call, so nothing is shared between calls.
        ''' dest is passed only to the second stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Network.CIPFiltering, ByRef dest As Dst.AdminSetting.Network.CIPFiltering) As Dst.AdminSetting.Network.CIPFiltering
            Return ToV401.Admin.CIPFiltering.ConvertItem(ToV40.Admin.CIPFiltering.ConvertItem(source, New ToV40Obj.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return ToV401.Admin.CIPFiltering.ConvertList(ToV40.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
