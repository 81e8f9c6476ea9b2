' Converts IP filtering settings and filtering address ranges from V23 to V421. Each value passes
' first through the V23toV30 CIPFiltering converter and then through the V30toV421 one, and no
' state is held between calls.
Namespace V23toV421.Admin
    ''' <summary>
    ''' Convert data for IP Filtering features
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert data for IP Filtering features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            ' Using Nothing as the V30 target lets the first stage supply the intermediate object,
            ' which is then passed straight on to the second stage.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The V30 conversion finishes inside the argument list before the V421 converter sees
            ' dest, so dest is reached only with a fully converted V30 value.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23TempSource, v30TempDest), dest)
        End Function

        ''' <summary>
        ''' Convert data for IP Filtering features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' An address range goes through the same two stages, but each stage takes only the
            ' source and returns its converted value; no target object is supplied.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CIPFiltering.ConvertList( _
                                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
