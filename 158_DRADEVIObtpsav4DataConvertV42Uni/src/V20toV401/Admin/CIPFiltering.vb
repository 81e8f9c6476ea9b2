' Converts IP filtering settings and address ranges from V20 directly to V401. Each call is
' forwarded, with its arguments unchanged, to the matching V20-to-V401 converter in
' DataConvertV401, so no intermediate version objects are built here.
Imports CONV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.Admin
    ''' <summary>
    ''' CIPFilteringクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFiltering情報のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のCIPFiltering情報</param>
        ''' <param name="dest">変換先のCIPFiltering情報</param>
        ''' <returns>戻り値(変換後のCIPFiltering情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            ' Because dest is ByRef and passed straight through, the caller's variable changes too
            ' if the target converter reassigns it.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertItem(source, dest)

            ' The caller gets the converter's return value, which need not be the dest instance.
            Return ConvertItem
        End Function

        ''' <summary>
        ''' 連続アドレス範囲情報のリストのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の連続アドレス範囲情報</param>
        ''' <returns>戻り値(変換後の連続アドレス範囲情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Address ranges are converted in one call with no destination argument, and the
            ' returned object is the result.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertList(source)

            Return ConvertList
        End Function

    End Class
End Namespace
