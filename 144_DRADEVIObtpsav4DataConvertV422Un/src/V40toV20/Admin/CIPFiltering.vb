' Converts V40 IP filtering settings, and the filtering address ranges, into the v2 DataObject
' network-setting model by forwarding to DataConvertV40's V40toV20 Admin CIPFiltering. The wrapper
' keeps no state and adds no checks.
Option Strict On

Namespace V40toV20.Admin
    ''' <summary>
    ''' データ変換実行クラス
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' CIPFiltering　[IPフィルタリング]  変換処理
        ''' </summary>
        ''' <param name="source">[取得・更新データ]変換元</param>
        ''' <param name="dest">[取得・更新データ]変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and is forwarded directly, so the caller's reference follows the
            ' library's parameter when that parameter is also by reference.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CIPFiltering.ConvertItem(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' CFilteringAddressRange [ ]  リスト変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト(==Nothing:データ無し)</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A Nothing sourceList, documented as no data, goes to the library unchecked, and the
            ' library's result is returned as is.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CIPFiltering.ConvertList(sourceList)
            Return objReturn
        End Function
    End Class
End Namespace
