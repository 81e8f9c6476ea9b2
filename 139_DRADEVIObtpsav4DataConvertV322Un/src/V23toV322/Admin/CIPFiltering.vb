' Converts IP filtering settings from the V23 object model to the V322 model by going through the
' V40 model. Each method runs the V23-to-V40 converter, feeds its result to the same-named
' V40-to-V322 converter and returns that result. Single settings and address-range lists are
' handled separately, and no state is shared.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace V23toV322.Admin

    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング設定（アイテム）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            ' No V40 destination is supplied; only the caller's dest is handed on to the V322
            ' step.
            Dim _IPFiltering As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' commonAPIオブジェクト→V40オブジェクト
            _IPFiltering = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing)

            'V40オブジェクト→V322オブジェクト
            Return V40toV322.Admin.CIPFiltering.ConvertItem(_IPFiltering, dest)

        End Function

        ''' <summary>
        ''' IPフィルタリング設定（リスト）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' commonAPIオブジェクト→V40オブジェクト
            Dim _FilteringAddressRange As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Neither stage is given a destination object, so the V322 address range comes only
            ' from the return value.
            _FilteringAddressRange = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source)

            'V40オブジェクト→V322オブジェクト
            Return V40toV322.Admin.CIPFiltering.ConvertList(_FilteringAddressRange)

        End Function

    End Class
End Namespace
