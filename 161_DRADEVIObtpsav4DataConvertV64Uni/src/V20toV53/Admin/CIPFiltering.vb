' Converts V20 network IP-filtering settings and their filtering address ranges to V53 through the
' V20 -> V23, V23 -> V30 and V30 -> V53 stage converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V20toV53.Admin
Public Class CIPFiltering


    ''' <summary>
    ''' The caller's dest goes only to the V30 -&gt; V53 stage; the earlier stages get Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        ConvertItem = v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' ConvertList takes no destination, so the address range it returns is whatever the V30 -&gt;
    ''' V53 ConvertList builds from the V30 form.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

        ConvertList = v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(objV30)
    End Function

End Class

End Namespace
