' Converts v2 user authentication settings and Active Directory domain info to v3. Each is run
' through the v2-to-v2.3 converter and then the v2.3-to-v3 converter, and the second stage's
' result is returned.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V20toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定をV2からv3にコピーする
        ''' </summary>
        ''' <param name="source">コピー元v2ユーザー認証設定</param>
        ''' <returns>copy先v3ユーザー認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Nothing is passed as the first stage's destination, so the intermediate object is
            ' that stage's return value, and only the caller's dest reaches the second stage.
            ConvertItem = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function


        ''' <summary>
        ''' Active Directryのcopy
        ''' </summary>
        ''' <param name="source">コピー元ActiveDirectoryDomain</param>
        ''' <param name="dest">コピー先ActiveDirectorydomain</param>
        ''' <returns>コピー先ActiveDirectoryDomain</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' This takes a single CActiveDirectoryDomainInfo object rather than a collection and
            ' converts it through the same two stages.
            ConvertList = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function

    End Class

End Namespace
