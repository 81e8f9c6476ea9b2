Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV53.Admin
    ''' <summary>
    ''' Class define function for converting IP filtering information
    ''' to v53
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The v3.0 step gets Nothing as its target, so the intermediate object exists only in
            ' pDest. The caller's ByRef dest is used only by the v3.0-to-v5.3 step.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(pDest, dest)
        End Function
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range takes no destination. Each stage's return value is the only thing
            ' passed on.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(pDest)
        End Function

    End Class
End Namespace
