' Converts IP filtering settings and filtering address ranges from V20 to V50 by passing through
' every intermediate model: V20 to V23, V23 to V30, then V30 to V50. Each stage comes from a
' different converter library. The single-object path gives the caller's destination only to the
' V50 stage. The address-range path takes no destination at any stage and relies entirely on
' return values.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V20toV50.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert Data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
            ' Both intermediate stages get Nothing as their destination, so each one's result is
            ' the object it returns.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(sourceV20, Nothing)
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(destV23, Nothing)
            ' dest is used only by the V30-to-V50 converter. Anything lost in the earlier two
            ' stages cannot be restored here.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(destV30, dest)
        End Function

        ''' <summary>
        ''' Convert CFilteringAddressRange to V50
        ''' </summary>
        ''' <param name="source">Address range for filtering before conversion</param>
        ''' <returns>Address range for filtering</returns>
        Public Shared Function ConvertList(ByVal source As CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The inner V20-to-V23 call runs first, and its result feeds the V23-to-V30 conversion
            ' directly without any local variable.
            v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

            ' The V50 range is built only from the V30 intermediate, with no caller object to
            ' fill.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(v30)
        End Function
    End Class
End Namespace
