' Converts IP filtering settings from V40 to V42 by forwarding to the same-named methods under
' DataConvertV42.UnityToUnity.V40toV42.Admin.CIPFiltering. One method handles the whole setting
' and one handles a filtering address range, and results are returned unchanged.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Namespace V40toV42.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V42.Device.AdminSetting.Network.CIPFiltering) As V42.Device.AdminSetting.Network.CIPFiltering
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function


        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV42.UnityToUnity.V40toV42.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
