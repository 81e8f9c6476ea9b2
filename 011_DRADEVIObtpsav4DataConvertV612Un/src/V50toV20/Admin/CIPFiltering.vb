' Converts V50 IP-filtering settings down to the V20 format by chaining single-step converters,
' from V50 to V30, then V30 to V23, then V23 to V20. Intermediate objects are created fresh at
' each step, and only the final step sees the caller's destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V50toV20.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert IPFilteringData
        ''' </summary>   
        ''' <param name="source">Source data</param>
        ''' <param name="dest">target data (auto-generated if null)</param>
        ''' <returns>conversion destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim retData As DataObject.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmpObj23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' Nothing is passed as dest to the first two steps so each builds a new intermediate
            ' object; only the last converter receives the caller's dest.
            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            tmpObj23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmpObj30, Nothing)
            retData = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmpObj23, dest)

            Return retData
        End Function

        ''' <summary>
        ''' Convert FilteringAddressRange
        ''' </summary>
        ''' <param name="sourceList">source data</param>
        ''' <returns>Conversion destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' retData holds the V23 intermediate, not the final result; the V20 range comes from
            ' the last call's return value.
            Dim retData As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)
            retData = DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(tmpObj30)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(retData)
        End Function
    End Class

End Namespace
