' Converts V20 IP filtering settings and their address ranges to V4.01 by running each through the
' V20toV40 converter and then the V40toV401 converter.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40

Namespace V20toV401.Admin
    ''' <summary>V20 IP filtering to V4.01 through V4.0.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Network.CIPFiltering, ByRef dest As V401.AdminSetting.Network.CIPFiltering) As V401.AdminSetting.Network.CIPFiltering
            ' A new V4.0 filtering object receives the first step's output, and dest is handed
            ' only to the second step.
            Return Own.Admin.CIPFiltering.ConvertItem(First.Admin.CIPFiltering.ConvertItem(source, New V40.AdminSetting.Network.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Network.Parameter.CFilteringAddressRange) As V401.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range takes no destination object; each step takes only the range and
            ' returns the converted one.
            Return Own.Admin.CIPFiltering.ConvertList(First.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
