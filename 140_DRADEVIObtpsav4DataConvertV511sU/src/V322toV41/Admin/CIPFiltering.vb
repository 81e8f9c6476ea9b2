' Forwards the V322-to-V41 conversion of the CIP filtering network setting and its address-range
' parameter to the same-named methods of DataConvertV41.UnityToUnity.V322toV41.Admin.CIPFiltering,
' adding no logic of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace V322toV41.Admin
    Public Class CIPFiltering

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CIPFiltering
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CIPFiltering</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ' The result and any change to dest come wholly from the delegated ConvertItem; dest
            ' is ByRef here, so if that method also takes it ByRef and assigns a new object, the
            ' caller receives it.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is taken, so the returned V41 address range is whatever the delegated
            ' ConvertList builds from source.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class

End Namespace
