' Converts IP-filtering settings and their address-range lists from v2.0 to v3.2 by feeding each
' through the v2.3 and v3.0 converters in turn; the methods are shared and keep no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' The two inner steps get Nothing as their target, so only the final step receives the
            ' caller's dest.
            ConvertItem = V30toV32.Admin.CIPFiltering.ConvertItem( _
                V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Range lists take no target parameter; the list each step returns is the input of the
            ' next.
            ConvertList = V30toV32.Admin.CIPFiltering.ConvertList( _
                V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function


    End Class
End Namespace
