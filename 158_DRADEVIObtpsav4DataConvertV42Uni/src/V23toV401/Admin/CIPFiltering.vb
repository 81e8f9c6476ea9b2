' Forwards V23 IP filtering conversions straight to the V23toV401 converter in the DataConvertV401
' library, without building any V3.0 intermediate. Both methods pass their arguments through and
' return whatever the library returns.
Namespace V23toV401.Admin
    ''' <summary>
    ''' ＩＰフィルタリングクラス       </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ＩＰフィルタリング       </param>
        ''' <param name="dest">変換先ＩＰフィルタリング       </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            ' The caller's dest is passed through by reference, and the library's returned
            ' filtering object becomes this method's result.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' IpReceiveFilteringList項目変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A single address range is converted in one call, with no intermediate version.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
