' Converts authentication settings and Active Directory domain lists from v422 to v30 by routing
' each through the v31 model. The v422-to-v31 converter runs first, and its result goes to the
' v31-to-v30 converter, whose output is returned.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV31.UserAuth


Namespace V422toV30.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証情報(単票)を変換する
    ''' </summary>
    ''' <param name="source">変換元認証情報(単票)(v422)</param>
    ''' <param name="dest">変換先認証情報(単票)</param>
    ''' <returns>変換後認証情報(単票)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

        ' Seeded with Nothing so the v422-to-v31 step has no existing object to fill. Only its
        ' return value is passed on, and the caller's dest reaches only the v31-to-v30 step.
        Dim newInfoV31 As v3.DataObjectV31.Device.UserAuth.CAuthSetting = Nothing

        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.UserAuth.CAuthSetting.ConvertItem(source, newInfoV31)

        Return v4.DataConvertV422.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(newInfoV31, dest)

    End Function
    ''' <summary>
    ''' Active Directoryドメイン情報一覧を変換する
    ''' </summary>
    ''' <param name="source">変換元Active Directoryドメイン情報一覧(v422)</param>
    ''' <returns>変換先Active Directoryドメイン情報一覧</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim newInfoV31 As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV422.UnityToUnity.V422toV31.UserAuth.CAuthSetting.ConvertList(source)

        ' The result is whatever the v31-to-v30 converter builds from the intermediate v31 domain
        ' list; nothing is copied here.
        Return v4.DataConvertV422.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(newInfoV31)

    End Function

End Class
End Namespace
