' Converts IP filtering settings and filtering address ranges from V20 to V50 objects by chaining
' the one-step converters V20 to V23, V23 to V30 and V30 to V50. Each step accepts only the
' version produced by the step before it, so the order cannot change.
Imports DRADEVIO.bt.psa.v4.Common.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.Common.Common
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV50.Admin
    ''' <summary>
    ''' EXECUTE: Copy data from V20 to V50
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert data from CIPFiltering V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V50</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' Passing Nothing as the destination lets this step build a new V23 object, so the
            ' caller's dest is not touched until the last step.
            Dim sourceV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(sourceV23, Nothing)
            ' Only this final step receives dest, passed on ByRef, and the V23 and V30
            ' intermediates are dropped after the call.
            Return UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from CFilteringAddressRange V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The inner V20-to-V23 call runs first and its result feeds the V23-to-V30 call; these
            ' list converters take no destination and return their own objects.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            Return UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(temp)
        End Function
    End Class
End Namespace
