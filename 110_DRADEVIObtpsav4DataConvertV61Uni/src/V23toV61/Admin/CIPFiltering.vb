' Converts V2.3 IP filtering network settings and their address-range lists to V6.1 by way of
' V3.0. Each method first calls the V23toV30 admin converter and then feeds its result to the
' V30toV61 one, returning that result unchanged. The class holds no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.Admin

Namespace V23toV61.Admin
	''' <remarks>新規作成 2007/10/18 CIPFiltering.vb</remarks>
	Public Class CIPFiltering

        ''' <summary>
        ''' オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem( _
                        ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                        ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering _
                        ) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its destination and returns the V3.0 filtering
            ' object. dest is passed ByRef only to the second stage.
            Return V30toV61.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' フィルタリング範囲のリストを変換する
        ''' </summary>
        ''' <param name="source">IPv4、IPv6範囲(V23)</param>
        ''' <returns>IPv4、IPv6範囲(V61)</returns>
        Public Overloads Shared Function ConvertList( _
                        ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                        ) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range list has no destination parameter, so each stage builds its own
            ' result. The V3.0 range produced first is the only input to the V6.1 conversion.
            Return V30toV61.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
	End Class
End Namespace
