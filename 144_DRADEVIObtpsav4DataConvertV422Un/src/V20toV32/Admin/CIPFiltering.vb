'----2018/02/27----
Namespace V20toV32.Admin
    ''' <summary>
    ''' Converts v2 IP filtering settings to V32 by chaining the V20toV23, V23toV30 and V30toV32
    ''' converters, with the innermost call running first.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' The two inner stages are given Nothing as their destination. Only the final V30toV32
        ''' stage receives the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            '----2015/10/20----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
            '----2015/10/20----
        End Function

        ''' <summary>
        ''' The address range object passes through the same three stages in the same order. Each
        ''' stage's output type is the next stage's input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '----2015/10/20----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
            '----2015/10/20----
        End Function

    End Class
End Namespace
'----2018/02/27----
