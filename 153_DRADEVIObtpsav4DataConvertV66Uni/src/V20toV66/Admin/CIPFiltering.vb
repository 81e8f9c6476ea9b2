' Converts V20 IP filtering settings and single address ranges to V66 by chaining the V20-to-V23,
' V23-to-V30 and V30-to-V66 converters. ConvertItem forwards the caller's destination only to the
' final hop. ConvertList passes no destination to any hop.
Namespace V20toV66.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IPフィルタリングの変換
    ''' </summary>
    ''' <param name="source">コピー元(2.0)</param>
    ''' <param name="dest">コピー先(6.6)</param>
    ''' <returns>変換後の内容(6.6)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

        ' The intermediate hops receive Nothing, so the caller's dest first appears at the
        ' V30-to-V66 step, and that step's return value becomes this method's result.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Admin.CIPFiltering.ConvertItem( _
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), _
                                dest)

    End Function

#Region "変換関数"

#Region "IPv4,6共通"
    ''' <summary>
    ''' IPフィルタリングのIPアドレス範囲コピー(IPv6用)
    ''' </summary>
    ''' <param name="source">コピー元(2.0)</param>
    ''' <returns>コピー先(6.6)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' There is no destination parameter, so each call yields whatever range object the final
        ' hop returns, and callers cannot supply one to fill.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.Admin.CIPFiltering.ConvertList( _
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)) _
                        )

    End Function
#End Region

#End Region

End Class
End Namespace
