' Passes V42-to-V20 IP filtering conversions straight to the same-named class in the
' DataConvertV42 library, fully qualified so the call does not resolve to this class.
Namespace V42toV20.Admin
    ''' <summary>
    ''' 管理者機能：IPアドレスフィルタリング
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Whether dest is filled in place or replaced is decided by the V42 library's
            ' ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' 個別設定調整
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address-range object is converted entirely by the V42 library, with nothing
            ' added here.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CIPFiltering.ConvertList(sourceList)

        End Function
    End Class

End Namespace
