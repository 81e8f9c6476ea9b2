' Brings v2 IP-filtering settings up to the v4 V50 model by passing them through three converters
' in turn: V20toV23, then V23toV30 from the v3 DataConvertV30 library, then V30toV50 from the v4
' DataConvertV62 library. Each intermediate result feeds only the next stage, and the caller's
' destination, where there is one, is handed only to the last.
Namespace V20toV50.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert object in version 2.0(2.2) into object in 5.0
        ''' </summary>
        ''' <param name="source">CIPFiltering in version 2.0(2.2)</param>
        ''' <param name="dest">CIPFiltering in version 5.0</param>
        ''' <returns>CIPFiltering in 5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            ' Nothing is the destination for the first two stages, so _v302 and _v303 come solely
            ' from those converters, while dest stays ByRef through to the final stage.
            Dim _v302 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim _v303 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(_v302, Nothing)
            Dim _v50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(_v303, dest)

            Return _v50
        End Function

        ''' <summary>
        ''' Convert FilteringAddressRange in v2.0(2.2) into v5.0
        ''' </summary>
        ''' <param name="source">FilteringAddressRange in v2.0(2.2)</param>
        ''' <returns>FilteringAddressRange in v5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The inner V20toV23 call runs first. The address range has no destination parameter
            ' at any stage, so each stage's return value is its only output.
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(_v30)
        End Function
    End Class
End Namespace
