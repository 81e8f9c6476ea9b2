' Converts IP filtering settings from V30 to V20. It first converts to V23 with this assembly's
' V30toV23 converter and then to V20 with the V2 library's V23toV20 converter.
Namespace V30toV20.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
        ' Only the final stage sees the caller's ByRef dest. The V23 step starts from Nothing.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(S23, dest)
    End Function

    ''' <summary>
    ''' Converts a single address-range object rather than a collection through the same V30, V23,
    ''' V20 route, returning the last stage's result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(S23)
    End Function

End Class
End Namespace
