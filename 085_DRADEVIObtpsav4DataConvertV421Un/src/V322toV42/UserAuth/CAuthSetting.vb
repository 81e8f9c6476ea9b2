' Exposes the v3.22 to v4.2 conversion entry points for user-authentication settings. Every public
' call is passed on unchanged to the same-named method of CAuthSetting in the DataConvertV42
' UnityToUnity V322toV42 UserAuth namespace, and that method's result is returned. Callers pass a
' v3.22 object and, where the signature takes one, a ByRef v4.2 destination. The returned v4.2
' object is the one to keep. The class holds no state, so the calls can come in any order, and one
' private helper resets an edit flag in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V322toV42.UserAuth
    '' ' <summary>
    '' ' クラス
    '' ' </summary>
    Public Class CAuthSetting
        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <param name="dest">「項目値設定」処理で使用する要素(v4.2)</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <param name="dest">「項目値設定」処理で使用する要素(v4.2)</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Overloads Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

        '2012/03/26 機能追加（ログイン認証用サーバ設定追加）-----------------------------------------------ここから-----
        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Converts one v3.22 server-setting entry into a v4.2 authentication-server entry.
            ' Unlike the two-argument overload, there is no destination to fill, so the returned
            ' object is the whole result.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function

        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Gives the same v4.2 result type as the server-setting overload but starts from a
            ' v3.22 domain entry. Overload resolution picks between the two by the source type
            ' alone.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function
        '2012/03/26 機能追加（ログイン認証用サーバ設定追加）-----------------------------------------------ここまで-----

        ''////////////////////////////////////////////////////////////////////////
        '' <summary>
        '' メソッド名：設定変更フラグ初期値設定メソッド
        '' </summary>
        '' <remarks>
        '' 機能： 設定変更フラグがGETの場合設定なしにする
        '' </remarks>
        ''/////////////////////////////////////////////////////////////////////////
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
            ' The flag is ByRef, so the caller's own variable is rewritten. For example, a
            ' variable holding Registered comes back holding NotRegistered.
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    '設定変更フラグがGETの場合
                    enmEditFlag = CEnumDefine.EEditFlag.NotRegistered
                ' Every other value is left as it is, so a second call changes nothing further.
                Case Else
                    '処理なし
            End Select
        End Sub

    End Class

End Namespace
