' Converts V53 IP filtering settings and filtering address ranges to the V23 data objects. Each
' passes through the V53 to V30 converter and then the V30 to V23 converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.Admin


Namespace V53toV23.Admin
Public Class CIPFiltering

    Public Shared Shadows Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                                               As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' The V53 to V30 stage gets Nothing as its destination, so only the V30 to V23 stage
        ' receives the caller's dest.
        Dim temp As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        'V53 >> V30
        temp = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        'V30 >> V23
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(temp, dest)
    End Function

    Public Shared Shadows Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Address ranges have no destination at any stage; each converter returns the range that
        ' the next one uses.
        Dim temp As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        'V53 >> V30
        temp = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
        'V30 >> V23
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(temp)
    End Function

End Class
End Namespace
