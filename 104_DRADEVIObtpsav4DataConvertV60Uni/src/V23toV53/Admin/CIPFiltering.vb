' Converts IP-filtering settings and address ranges from v2.3 to v5.3 in two chained steps. The
' v2.3 to v3.0 converter in v3.DataConvertV30 runs first, then the v3.0 to v5.3 converter in
' v4.DataConvertV60 on its result. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Namespace V23toV53.Admin
Public Class CIPFiltering
   
#Region "Publicユôp"
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        ' The inner call gets Nothing as dest, so the v3.0 object comes from its return value; the
        ' caller's dest is used only by the v5.3 step.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' IPt£I
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' No dest at either stage: the v3.0 range returned by the first step is passed straight
        ' into the second.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
    End Function

#End Region


End Class
End Namespace
