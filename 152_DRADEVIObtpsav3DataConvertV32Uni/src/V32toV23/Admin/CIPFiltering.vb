Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V32toV23.Admin
	Public Class CIPFiltering

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The 3.0 stage gets Nothing as its destination; the caller's dest, passed ByRef, goes
            ' only to the 3.0→2.3 stage.
            Dim tempSource As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tempSource, dest)
        End Function

        Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take the same two steps, with no destination object involved.
            Dim tempSource As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList)

            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(tempSource)
        End Function

    End Class
End Namespace
