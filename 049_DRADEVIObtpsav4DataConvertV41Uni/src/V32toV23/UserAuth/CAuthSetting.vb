' Converts V32 authentication settings and Active Directory domain info to V23 form in two hops.
' Each V32 object first goes through the UnityToUnity.V32toV30 converter. The V30 result is then
' handed to the UnityToUnity.V30toV23 converter, whose return value is passed back. No field
' mapping happens in this class, so a change to how a field maps belongs in one of those two
' converters.
Namespace V32toV23.UserAuth
    ''' <summary>
    ''' 認証設定を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定の各項目を変換する
        ''' </summary>
        ''' <param name="source">変換元の認証設定</param>
        ''' <param name="dest">変換先の認証設定</param>
        ''' <returns>変換先の認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' V30形式に変換する
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' V23形式に変換する
            Return UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, dest)

        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン情報を変換する
        ''' </summary>
        ''' <param name="source">変換元のドメイン情報</param>
        ''' <returns>変換先のドメイン情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This V30 domain info exists only as input to the second hop and is not returned.
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(objV30)

        End Function

    End Class

End Namespace
