' Converts V4.01 IP filtering settings and filtering address ranges to V20 by passing each through
' the V4.0 form first. The V40toV20 stage produces every returned object.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObject.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20

Namespace V401toV20.Admin
    ''' <summary>V4.01 IP filtering to V20 through V4.0.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V401.AdminSetting.Network.CIPFiltering, ByRef dest As Dst.AdminSetting.Network.CIPFiltering) As Dst.AdminSetting.Network.CIPFiltering
            ' A new, empty V4.0 CIPFiltering is the scratch target for the first hop, and dest is
            ' only handed to the second hop.
            Return Last.Admin.CIPFiltering.ConvertItem(Own.Admin.CIPFiltering.ConvertItem(source, New V40.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V401.AdminSetting.Network.Parameter.CFilteringAddressRange) As Dst.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Last.Admin.CIPFiltering.ConvertList(Own.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
