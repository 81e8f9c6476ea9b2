' Converts V2.3 user-auth settings and Active Directory domain info to V6.1. The V23toV30
' converter is called first with Nothing as its destination. Its result then goes to the V30toV61
' converter along with the caller's destination and, for the settings, the monochrome flag. The
' result of that second stage is returned unchanged, and the class keeps no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth

Namespace V23toV61.UserAuth

    ''' <summary>
    ''' ユーザー認証 変換サポートクラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting, _
            ByVal IsMonochrom As Boolean _
        ) As DataObjectV61.Device.UserAuth.CAuthSetting

            ' IsMonochrom is used only by the V3.0-to-V6.1 step. The V2.3-to-V3.0 step receives no
            ' flag and no destination.
            Return V30toV61.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
        End Function

        ''' <summary>
        ''' ユーザー認証関連設定（リスト）
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        Public Overloads Shared Function ConvertList( _
           ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
           ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

            ' The unqualified CActiveDirectoryDomainInfo type comes from the file's Imports. The
            ' V2.3 domain info is turned into V3.0 first, and then, together with the ByRef dest,
            ' into the returned V6.1 object.
            Return V30toV61.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function

    End Class
End Namespace
