' Converts V23 authentication settings and Active Directory domain information to V511s. Each
' object runs through KoConv30 into V30 and then through KoConv511s into V511s, and only the
' second call sees the caller's dest.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoConv23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports KoObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KoConv30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports KoObj511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports KoConv511s = DRADEVIO.bt.psa.v4.DataConvertV511s

Namespace V23toV511s.UserAuth
    ''' <summary>
    ''' 名称：機器設定ユーザー認証変換クラス<br/>
    ''' 機能：機器設定ユーザー認証変換クラスに関する<br/>
    ''' 変換を行う<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 機能：認証機能項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>ユーザー認証設定変換先  </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As KoObj511s.Device.UserAuth.CAuthSetting _
                               ) As KoObj511s.Device.UserAuth.CAuthSetting

            ' Passing Nothing as the V30 destination leaves the V23-to-V30 converter to supply the
            ' intermediate itself.
            Dim dest2 As KoObj30.Device.UserAuth.CAuthSetting = KoConv30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' dest goes only to the V30-to-V511s step, together with the intermediate.
            Dim destV511s As KoObj511s.Device.UserAuth.CAuthSetting = KoConv511s.UnityToUnity.V30toV511s.UserAuth.CAuthSetting.ConvertItem(dest2, dest)

            ' The caller gets the second stage's object, and dest2 goes out of scope here.
            Return destV511s

        End Function

        ''' <summary>
        ''' 機能：ActiveDirectoryドメイン情報項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>ActiveDirectoryドメイン情報変換先  </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As KoObj23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         , ByRef dest As KoObj511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                               ) As KoObj511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Domain information uses the same two stages, again with Nothing as the intermediate
            ' destination.
            Dim dest2 As KoObj30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = KoConv30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            ' Unlike the V23toV41 wrapper, which makes a single library call, this path needs the
            ' V30 object in between.
            Dim destV511s As KoObj511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = KoConv511s.UnityToUnity.V30toV511s.UserAuth.CAuthSetting.ConvertList(dest2, dest)

            Return destV511s

        End Function

    End Class

End Namespace
