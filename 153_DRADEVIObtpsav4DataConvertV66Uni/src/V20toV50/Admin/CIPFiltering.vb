' Converts V20 network IP-filtering settings to V50 by chaining three converters: V20 to V23, V23
' to V30, then V30 to V50. The two inner hops each receive Nothing as destination, so only the
' last hop sees the caller's data.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.Admin


#Region "Network Setting"
    ''' <summary>
    ''' Enhancing Functions
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert for Item
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertItem(ByVal source As DataV20.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' The V23 result is never stored. It is fed straight into the V23toV30 converter,
            ' whose V30 output is kept for the final hop.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            ' Only here is the caller's dest passed on, ByRef.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(objV30, dest)
        End Function


        ''' <summary>
        ''' Convert for List CFilteringAddressRange
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertList(ByVal source As DataV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges pass through the same three stages, but none of the list converters
            ' takes a destination.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' The V50 range object is whatever the V30toV50 converter returns.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(objV30)
        End Function

    End Class
#End Region

End Namespace
