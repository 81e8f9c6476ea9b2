' Converts V4.22 network IP filtering settings and filtering address ranges to the V2.3 model by
' passing them through the v4 DataConvertV422 V4.22→V3.0 converter and then the v3 DataConvertV30
' V3.0→V2.3 converter.
Namespace V422toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' objv302 stays Nothing, so the V4.22→V3.0 step gets no target; only the final step
            ' receives the caller's dest.
            Dim objv302 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CIPFiltering.ConvertItem([source], objv302)
            ConvertItem = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(objv30, dest)
        End Function

        ''' <summary>
        ''' There is no destination or start index here: the address range is converted stage by
        ''' stage and the V3.0→V2.3 ConvertList's return value is the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CIPFiltering.ConvertList(sourceList)
            ConvertList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(objv30)
        End Function
    End Class
End Namespace
