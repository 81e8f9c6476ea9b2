' Converts IP filtering settings and their address ranges from the v2 object model to v3.0 by
' chaining the V20toV23 converter with the V23toV30 one. Each method only passes data through the
' two steps.
Namespace V20toV30.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' The intermediate comes from the first step's return value. dest is passed ByRef to the
    ''' second step, so anything that step assigns to it reaches the caller along with the returned
    ''' object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim v23Source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
        Dim v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        v23Target = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(v23Source, v23Target)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23Target, dest)
    End Function

    ''' <summary>
    ''' The range goes through the V20toV23 ConvertList into a DataObjectV23 range, and the V23toV30
    ''' ConvertList turns that into the returned range.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(_v23Target)
    End Function

End Class
End Namespace
