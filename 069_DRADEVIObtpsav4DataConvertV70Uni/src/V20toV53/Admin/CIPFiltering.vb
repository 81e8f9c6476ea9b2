' Converts V20 network IP-filtering settings and their filtering address ranges into V53 objects.
' It nests the V20→V23, V23→V30 and V30→V53 converters, each consuming the previous stage's
' output. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V20toV53.Admin
    ''' <summary>
    ''' Temp class convert from V20 to V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' The inner stages receive Nothing as destination; only the final V30→V53 call gets
            ' the caller's ByRef dest, so any replacement it makes is visible to the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                                                     ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                                     ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is involved: each stage's ConvertList returns a new address range
            ' built from the previous stage's result.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
