' Forwards V23-to-V30 IP filtering conversion to the same-named class in
' DataConvertV30.UnityToUnity.V23toV30.Admin, adding nothing of its own. This covers both the
' whole filtering setting and a single filtering address range.
Namespace V23toV30.Admin
Public Class CIPFiltering
    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' source and the ByRef dest are passed through unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' This method takes no destination, so the converted address range reaches the caller only
        ' as the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
    End Function

End Class
End Namespace
