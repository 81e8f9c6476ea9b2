' Converts V20 IP filtering settings and filtering address ranges to V50 by passing them through
' three converters in order: V20 to V23, V23 to V30, then V30 to V50. Each stage's returned object
' is the input to the next, and no value is mapped in this class.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace V20toV50.Admin
    Public Class CIPFiltering
        '''<summary>
        '''convert IP Filtering value from V20 to V50
        '''</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' Intermediate destinations start as Nothing. Only the caller's dest reaches the final
            ' V30-to-V50 stage, whose result is returned.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, destV23)

            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim srcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(srcV23, destV30)

            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(srcV30, dest)
        End Function

        ''' <summary>
        ''' Takes no destination argument. Each stage's returned address range feeds the next, and
        ''' the V50 result from the last stage is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)

            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(destV23)

            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(destV30)
        End Function
    End Class
End Namespace
