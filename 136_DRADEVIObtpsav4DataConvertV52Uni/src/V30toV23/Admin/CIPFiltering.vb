' Converts V3.0 IP filtering settings and their address range collections to V2.3 by forwarding
' each call unchanged to the DataConvertV30 package's V30toV23 converter. The V30toV20 admin
' converters call methods of this name under DataConvertV52 as their first stage.
Namespace V30toV23.Admin

    #Region "認証設定"
    #Region "CIPFiltering"
    ''' <summary>
    ''' 認証設定(IP-FAX)クラスを他のバージョンの認証設定(IP-FAX)クラスへコンバート
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' バージョン3.0の認証設定(IP-FAX)クラスから、バージョン2.3の認証設定(IP-FAX)クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定(IP-FAX)クラス</param>
        ''' <param name="dest">バージョン2.3の認証設定(IP-FAX)クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.3の認証設定(IP-FAX)クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' dest is forwarded ByRef, so a V2.3 instance the DataConvertV30 converter assigns for
            ' a Nothing target reaches the caller; the V30toV20 layer always passes Nothing here.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' バージョン3.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラスから、バージョン2.3の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラスへコンバート
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラス</param>
        ''' <returns>バージョン2.3の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラス（Nothing指定時は新たにインスタンスを作成し返す）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range collection is converted without a target, so each call returns a
            ' collection built by the DataConvertV30 converter.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
    #End Region 'CIPFiltering

#End Region '認証設定
End Namespace
