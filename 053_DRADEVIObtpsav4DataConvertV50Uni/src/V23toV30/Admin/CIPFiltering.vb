' Exposes the V23-to-V30 IP filtering conversions under this project's V23toV30.Admin namespace,
' forwarding each call unchanged to the matching v3 converter method.
Namespace V23toV30.Admin
    ''' <summary>
    ''' CIPFilteringクラス(DataConvertV23to30)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "Checkin追加関数(Copyを含む)"

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">受け渡し先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Forwards source and the ByRef dest unchanged and returns the v3 converter's V30
            ' object.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts one filtering address range with no destination argument. The returned V30
            ' range is whatever the v3 ConvertList produces.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function

#End Region

    End Class
End Namespace
