' Converts IP filtering settings from V64 to V23 by chaining the V64-to-V30 converter with the
' V30-to-V23 converter, both for the whole filtering object and for an address range.
Imports DRADEVIO.BT.PSA.v4.DataObjectV64

Namespace V64toV23.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' CIPFilteringクラスのコピー
    ''' </summary>
    ''' <param name="source">変換もとのCIPFilteringクラス</param>
    ''' <param name="dest">変換先のCIPFilteringクラス</param>
    ''' <returns>変換を行ったCIPFilteringプロパティ</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        Dim tmpSource As DataObjectV64.Device.AdminSetting.Network.CIPFiltering = source
        Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

        Dim v30Tmp As New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' tmpDest is Nothing, so the first hop creates the intermediate V30 object, replacing the
        ' one made above. Only the caller's V23 dest goes on to the second hop, where it is passed
        ' through unchanged, including when it is Nothing.
        v30Tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CIPFiltering.ConvertItem(tmpSource, tmpDest)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30Tmp, dest)
    End Function
    ''' <summary>
    ''' CFilteringAddressRangeクラスのコピー
    ''' </summary>
    ''' <param name="sourceList">変換もとのCFilteringAddressRangeクラス</param>
    ''' <returns>変換を行ったCFilteringAddressRangeプロパティ</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim v30tmp As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The V30 range created just above is discarded; the first hop's return value is what
        ' reaches the second.
        v30tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30tmp)

    End Function
End Class
End Namespace
