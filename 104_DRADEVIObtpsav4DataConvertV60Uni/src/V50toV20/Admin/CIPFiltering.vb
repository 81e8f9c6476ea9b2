' Converts V50 IP-filtering data to the V20 format by chaining existing converters instead of
' mapping fields directly: V50 to V30, V30 to V23, then V23 to V20. Each method passes one step's
' result straight into the next.
Imports v4DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports v2DataObject = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports v2DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports v3DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V50toV20.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' V50の単一データをV20のデータに変換します、
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4DataObjectV50.CIPFiltering, ByRef dest As v2DataObject.CIPFiltering) As v2DataObject.CIPFiltering

            Dim v2_23dest As v2DataObjectV23.CIPFiltering = Nothing
            Dim v30dest As v3DataObjectV30.CIPFiltering = Nothing

            ' The intermediate targets start as Nothing, so the V30 and V23 steps get no existing
            ' object to fill; only the caller's dest reaches the last step.
            Dim v2_23value As v2DataObjectV23.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(V50toV30.Admin.CIPFiltering.ConvertItem(source, v30dest), v2_23dest)
            ' dest goes to the last step as given, even when it is Nothing; the weekly-timer
            ' converter creates it first.
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v2_23value, dest)

        End Function

        ''' <summary>
        ''' V50の単一データをV20のデータに変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As v2DataObject.Parameter.CFilteringAddressRange

            ' Address ranges take the same three-step path with no target objects.
            Dim v2_23value As v2DataObjectV23.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V50toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v2_23value)

        End Function

    End Class

End Namespace
