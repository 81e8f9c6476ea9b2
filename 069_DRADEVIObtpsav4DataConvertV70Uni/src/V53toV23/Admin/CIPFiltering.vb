' Converts V53 IP filtering settings and filtering address ranges to V23 by converting to V30
' first and then from V30 to V23.
Namespace V53toV23.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, objV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(objV30, dest)
    End Function
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' objV30 has no declared type, so CType casts it to the V30 address-range type that the
        ' second step takes. If the object is not of that type, the cast throws
        ' InvalidCastException.
        Dim objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(CType(objV30, v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange))
    End Function

End Class
End Namespace
