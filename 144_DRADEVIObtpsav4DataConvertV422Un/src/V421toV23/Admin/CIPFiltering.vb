' Converts v4.21 network IP filtering settings and their filtering address range to v2.3. Each
' value goes first through the V421toV30 converter and then through the V30toV23 converter, and no
' fields are mapped here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace V421toV23.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' Passing Nothing lets the v3.0 step produce its own object, and only the final step
        ' receives dest.
        Dim DATA As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DATA, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        ' ConvertList has no destination parameter, so its result is whatever the V30toV23 step
        ' returns.
        Dim returnValue As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(returnValue)
    End Function
End Class
End Namespace
