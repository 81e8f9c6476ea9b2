' Converts V53 IP-filtering settings and address ranges to V23. Each is first converted to V30 by
' this library, then to V23 by the v3 library. Only the final stage receives the caller's dest,
' and the V30 objects are discarded after the call.
Namespace V53toV23.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                    ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        Dim oSourceV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' The V30 destination starts as Nothing. Only the return value in oSourceV30 moves on to
        ' the V23 stage.
        Dim oDestV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        oSourceV30 = DataConvertV65.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, oDestV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(oSourceV30, dest)

    End Function

    ''' <summary>
    ''' Builds a new V23 address-range object from the V30 one, with no caller-supplied destination.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim oAddressListV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        oAddressListV30 = DataConvertV65.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(oAddressListV30)

    End Function
End Class
End Namespace
