' Converts V30 IP filtering settings and filtering address ranges to V20 by way of V23.
' DataConvertV64's V30toV23 converter runs first, and DataConvertV23's V23toV20 converter builds
' the returned object. The two functions are independent and keep no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V30toV20.Admin
    ''' <summary>
    ''' IPフィルタリング Unityデータ 変換クラス群
    ''' </summary>
    Public Class CIPFiltering

#Region "CIPFiltering"
        ''' <summary>
        ''' CIPFiltering
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertItem _
        ( _
            ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering _
        ) As DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The V23 stage gets Nothing as its target, so it creates the intermediate. The
            ' caller's ByRef dest is handed only to the V20 stage.
            Dim tmpItem As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                DataConvertV64.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmpItem, dest)
        End Function
#End Region

#Region "CFilteringAddressRange"
        ''' <summary>
        ''' CFilteringAddressRange
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>null nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' Neither stage is given a target object, so the V20 address range comes entirely from
            ' the V23 intermediate built here.
            Dim tmpList As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV64.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmpList)
        End Function

#End Region

    End Class
End Namespace
