' Converts IP filtering settings from the V50 model down to V20 by chaining existing converters in
' turn: V50 to V30, V30 to V23, then V23 to V20.
Namespace V50toV20.Admin
Public Class CIPFiltering

    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim v23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' The V30 and V23 intermediates are built fresh by passing Nothing; only the final step
        ' writes into the caller's dest.
        v23Item = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Item, dest)
    End Function

    ''' <summary>
    ''' Address range lists pass through the same three-step chain, with no destination to fill.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23List)
    End Function

End Class
End Namespace
