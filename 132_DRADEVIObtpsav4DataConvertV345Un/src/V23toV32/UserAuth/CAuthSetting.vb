' Converts 2.3 user authentication settings and Active Directory domain information to 3.2 through
' a 3.0 intermediate. Each method hands its source to the 2.3→3.0 stage, then passes that output,
' together with the caller's dest, to the 3.0→3.2 stage. Results are assigned to the function name
' rather than given with Return.
Namespace V23toV32.UserAuth
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.2変換モジュールクラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定変換関数(IC-CARDなどのID取得時のフォーマット)
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertItem( _
                    ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                              ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting) _
                                              As v3.DataObjectV32.Device.UserAuth.CAuthSetting


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, _wkV30dest)
            ' dest is forwarded ByRef only to the second stage, so the caller's instance can be
            ' filled or replaced there while the 3.0 working copy stays local to this method.
            ConvertItem = v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(_wkV30dest, dest)


        End Function

        ''' <summary>
        ''' ユーザー認証設定変換関数(IC-CARDなどのID取得時のフォーマット)
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertList( _
                       ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                 ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                 As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, _wkV30dest)
            ' Despite its name, ConvertList takes and returns a single domain-info object, not a
            ' collection. It follows the same two-stage chain as ConvertItem, and dest again
            ' reaches only the 3.0→3.2 stage.
            ConvertList = v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(_wkV30dest, dest)


        End Function


    End Class

End Namespace
