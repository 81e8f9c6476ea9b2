' Converts V20 IP filtering settings from the admin network section into the V521 model via the
' V20 to V23, V23 to V30 and V30 to V521 converters in sequence.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV521.Admin
Public Class CIPFiltering

#Region "Method"
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DataObjectV521.Device.AdminSetting.Network.CIPFiltering
        Return V30toV521.Admin.CIPFiltering.ConvertItem _
                (V23toV30.Admin.CIPFiltering.ConvertItem _
                    (V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), _
                 dest)
    End Function

    ''' <summary>
    ''' Despite its name, this converts one filtering address range. None of the three steps takes a
    ''' destination, so the result is always the object the final step returns.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return V30toV521.Admin.CIPFiltering.ConvertList _
                (V23toV30.Admin.CIPFiltering.ConvertList _
                    (V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function

#End Region


End Class
End Namespace
