' Converts IP address filtering settings from V32 to V20 by passing them through the V32-to-V30,
' V30-to-V23 and V23-to-V20 converters in turn. ConvertItem handles a whole filtering setting and
' ConvertList handles an address-range set; both keep their V30 and V23 intermediates local.
Namespace V32toV20.Admin
    ''' <summary>
    ''' 管理設定_IPアドレスフィルタリングクラス
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' The V30 and V23 intermediates are always new, and only the final step is given the ByRef
        ''' dest, so the caller sees whatever that step creates or fills.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim tempData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV41.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim beforeData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tempData, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(beforeData, dest)
        End Function

        ''' <summary>
        ''' Uses the same three-step chain for an address-range set; there is no destination
        ''' parameter, so the result is whatever the V23-to-V20 step returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV41.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Dim beforeList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(tempList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(beforeList)
        End Function

    End Class

End Namespace
