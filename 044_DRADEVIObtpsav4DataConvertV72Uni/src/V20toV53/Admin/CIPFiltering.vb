' Converts IP filtering settings from v20 to v53 by running the v20 to v23, v23 to v30 and v30 to
' v53 converters in order.
Namespace V20toV53.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert dataitem from V20.
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <param name="dest">Type is V53.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing as destination; only the last stage receives the
            ' caller's ByRef dest.
            Return V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert ipfilter from V20.
        ''' </summary>
        ''' <returns> List FilteringAddressRange in V53</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes no destination: each ConvertList consumes the previous stage's result and the
            ' last one's result is returned.
            Return V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
