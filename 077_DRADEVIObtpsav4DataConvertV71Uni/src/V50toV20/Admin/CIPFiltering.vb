' Converts V50 IP filtering settings to the V20 form by chaining three existing converters: V50 to
' V30, V30 to V23, then V23 to V20. Each intermediate is requested with Nothing as its dest, and
' only the last step receives the caller's dest. Both the single-item and the address-range-list
' paths follow this order, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V50toV20.Admin


    Public Class CIPFiltering

#Region "Convert <CIPFiltering>"
        ''' <summary>
        ''' Convert 'CIPFiltering' class (50 to 30 to 20)
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Dest object</param>
        ''' <returns>ConvertClass CIPFiltering object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            '50 -> 30 
            Dim param30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            '30 -> 23
            Dim param23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(param30, Nothing)

            '23 -> 20
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(param23, dest)
        End Function
#End Region

#Region "Convert <FilteringAddressRange>"
        ''' <summary>
        ''' Convert FilteringAddressRange list (50 to 30 to 20)
        ''' </summary>
        ''' <param name="sourceList">List from source object</param>
        ''' <returns>ConvertClass List</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address-range lists follow the same three-step chain as ConvertItem, but no dest is
            ' passed at any step; each stage's return value feeds the next.
            Dim param23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim param30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The result of the V23 to V20 step is returned unchanged, so the caller gets whatever
            ' object that converter produces.
            Dim dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            '50 -> 30
            param30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)

            '30 -> 23
            param23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(param30)

            '23 -> 20
            dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(param23)

            Return dest

        End Function
#End Region

    End Class
End Namespace
