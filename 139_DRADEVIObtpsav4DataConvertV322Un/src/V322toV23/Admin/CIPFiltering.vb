Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV23.Admin
''' <summary>
''' Converts IP filtering settings from V322 to V23 in two hops through the V40 model.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' ソースのIPFilteringをデスト (V22) に変換する
    ''' </summary>
    ''' <param name="source">ソースのIPFiltering</param>
    ''' <param name="dest">変換先のIPFilteringを渡して下さい。Nothing で OK</param>
    ''' <returns>変換先のIPFilteringをクローン関数を呼ばずに返します。</returns>
    ''' <hitory>2010/10/22 V22 移行</hitory>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As fromV22.Device.AdminSetting.Network.CIPFiltering) As fromV22.Device.AdminSetting.Network.CIPFiltering
        ' The V40 step gets Nothing as its target, so dest is passed ByRef to the final step only.
        Return V40toV23.Admin.CIPFiltering.ConvertItem(V322toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' ソースの IPFilteringAddressRange を デストのにコンバート
    ''' </summary>
    ''' <param name="sourceList">コンバート前データ</param>
    ''' <returns>コンバート後データ</returns>
    ''' <hitory>2010/10/21 V22 移行</hitory>
    Public Shared Function ConvertList(ByVal sourceList As fromV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As fromV22.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The address range list takes no target; the V23 list comes from the final step.
        Return V40toV23.Admin.CIPFiltering.ConvertList(V322toV40.Admin.CIPFiltering.ConvertList(sourceList))
    End Function


End Class
End Namespace
