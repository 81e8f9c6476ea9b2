' Converts IP filtering settings and their address ranges from V20 to V40 by passing the data
' through the V20-to-V23, V23-to-V30 and V30-to-V40 converters, in that order. Both methods follow
' the same chain and keep no state between calls.
Imports CONV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30
Imports CONV40 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40
Imports CONV229 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DO_V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DO_V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DO_V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DO_V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting

Namespace V20toV40.Admin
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
        Public Shared Function ConvertItem(ByVal source As DO_V20.Network.CIPFiltering, _
                                                ByRef dest As DO_V40.Network.CIPFiltering) _
                                                As DO_V40.Network.CIPFiltering

            ' The chain runs innermost first, and the intermediate steps receive Nothing as their
            ' destination, so only the final V40 step is given the caller's dest.
            ConvertItem = CONV40.Admin.CIPFiltering.ConvertItem(CONV30.Admin.CIPFiltering.ConvertItem(CONV229.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

            Return ConvertItem
        End Function

        ''' <summary>
        ''' 連続アドレス範囲情報のリストのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の連続アドレス範囲情報</param>
        ''' <returns>戻り値(変換後の連続アドレス範囲情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DO_V20.Network.Parameter.CFilteringAddressRange) As DO_V40.Network.Parameter.CFilteringAddressRange
            ' Between the two halves of the chain, the range data is held as a V30 object.
            Dim Tmp30 As DO_V30.Network.Parameter.CFilteringAddressRange = CONV30.Admin.CIPFiltering.ConvertList(CONV229.Admin.CIPFiltering.ConvertList(source))
            ' The V40 result comes only from converting the V30 range; this step never sees the
            ' V20 source.
            ConvertList = CONV40.Admin.CIPFiltering.ConvertList(Tmp30)
            Return ConvertList
        End Function

    End Class
End Namespace
