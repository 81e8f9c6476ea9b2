' Converts V65 IP-filtering data to V23 in two steps through the V30 model. ConvertItem handles
' the whole filtering object and ConvertList the address-range data; each calls the V65toV30
' converter first and then the V30toV23 one.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V65toV23.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' The V30 intermediate is created new; the caller's dest is used only in the second step.
        Dim destV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V65toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return V30toV23.Admin.CIPFiltering.ConvertItem(destV30, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V65toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return V30toV23.Admin.CIPFiltering.ConvertList(destV30)
    End Function

End Class
End Namespace
