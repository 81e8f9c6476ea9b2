' Converts V32 user-authentication settings into their V42 counterparts. Each public call goes to
' the identically named class in the DataConvertV42 UnityToUnity V32toV42 namespace, and that
' class's result comes straight back. The public methods hold no state and can be called in any
' order. The only local logic is a private edit-flag remap.
Namespace V32toV42.UserAuth
    ''' <summary>
    ''' ユーザー認証設定を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定の内容を新しい設定クラスに変換する
        ''' </summary>
        ''' <param name="source">ユーザー認証比較元設定</param>
        ''' <param name="dest">ユーザー認証変換先設定</param>
        ''' <returns>ユーザー認証変換先設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting

            ' Whatever the target returns becomes the result. dest is declared ByRef here, so a
            ' replacement object assigned by the target reaches this method's caller only if the
            ' target also takes dest by reference.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報コレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元ドメイン情報リスト</param>
        ''' <param name="dest">変換先ドメイン情報リスト</param>
        ''' <returns>変換後ドメイン情報リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Overloads are chosen by argument count and type. A V32 domain-info object passed
            ' together with a dest lands here and yields a V42 domain-info object. The same object
            ' passed alone goes to the overload further down and yields V42 authentication server
            ' info instead.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        ''' <summary>
        ''' スタンドアローンでないサーバー情報を変換する
        ''' </summary>
        ''' <param name="source">サーバー情報</param>
        ''' <returns>変換したサーバー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A V32 server setting becomes V42 authentication server info. No dest is passed, so
            ' the returned object is the only output.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報をサーバー情報に変換する
        ''' </summary>
        ''' <param name="source">ドメイン情報</param>
        ''' <returns>変換したサーバー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks>EditFlag = 4(common) は設定値1に変換</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered is rewritten, to Modified. Every other flag, for example Appended,
            ' passes through unchanged because the Select has no Case Else. The new value reaches
            ' the caller through the ByRef parameter.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub
    End Class

End Namespace
