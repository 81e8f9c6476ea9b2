' Converts IP filtering settings from V50 data objects down to V20 by chaining existing
' converters: V50 to V30, then V30 to V23, then V23 to V20. ConvertItem handles the whole setting,
' and ConvertList handles an address-range list.
Namespace V50toV20.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' IP Filtering
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate V30 and V23 objects are created by their own converters, since each
            ' gets Nothing. Only the final V23-to-V20 step receives the caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                        UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                        UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                               ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(dest)
        End Function

    End Class


End Namespace
