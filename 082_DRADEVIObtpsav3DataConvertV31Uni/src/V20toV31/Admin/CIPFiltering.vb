' Converts V2.0 network IP-filtering settings to V31 form by passing the data through the
' V20toV23, V23toV30 and V30toV31 converters in that order, each taking the previous hop's output.
' The class holds no state. Only the final hop receives the caller's destination.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter
Namespace V20toV31.Admin
    Public Class CIPFiltering

        ''' <summary>CIPFilteringの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) _
                            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            ' V3.0 intermediate produced by the first two hops and consumed by the last.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Both earlier hops get Nothing as destination.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CIPFiltering.ConvertItem(convTemp, dest)
        End Function


        ''' <summary>CFilteringAddressRangeの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As CFilteringAddressRange
            ' ConvertList takes a single address-range object, not a collection. None of its three
            ' hops takes a destination, so the V31 object returned is whatever the last converter
            ' produces.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' Result of the V30toV31 range conversion, returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CIPFiltering.ConvertList(convTemp)
        End Function

    End Class
End Namespace
