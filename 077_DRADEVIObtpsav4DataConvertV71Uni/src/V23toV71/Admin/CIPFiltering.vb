' Converts version 2.3 IP filtering settings and their address ranges into version 7.1 objects. It
' passes each value through the v3 2.3-to-3.0 converter and then the 3.0-to-7.1 converter, without
' changing any field itself.
Namespace V23toV71.Admin
''' <summary>
''' IPフィルタリング の概要の説明です
''' </summary>
Public Class CIPFiltering
    ''' <summary>
    ''' IPフィルタリング クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                             ByRef dest As DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As DataObjectV71.Device.AdminSetting.Network.CIPFiltering
        ' The intermediate 3.0 object is built with a Nothing destination, so the caller's ByRef
        ' dest is used only by the 3.0-to-7.1 step.
        Return V30toV71.Admin.CIPFiltering.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function


    ''' <summary>
    ''' IPフィルタリング設定 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Neither stage takes a destination. Each builds its own address range, and the 7.1 one
        ' produced from the 3.0 result is returned.
        Return V30toV71.Admin.CIPFiltering.ConvertList(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
    End Function
End Class
End Namespace
