' Converts authentication settings and Active Directory domain lists from v422 to v23 without
' mapping any field here. Each method first converts to the v30 model, then hands that
' intermediate object to the v30-to-v23 converter and returns that converter's result.
Namespace V422toV23.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証情報(単票)を変換する
    ''' </summary>
    ''' <param name="source">変換元認証情報(単票)(v422)</param>
    ''' <param name="dest">変換先認証情報(単票)</param>
    ''' <returns>変換後認証情報(単票)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

        ' Starts as Nothing, so the first step gets no existing v30 object to fill and its return
        ' value is the only one used; the caller's dest goes only to the second step.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CAuthSetting.ConvertItem(source, newInfoV30)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(newInfoV30, dest)

    End Function
    ''' <summary>
    ''' Active Directoryドメイン情報一覧を変換する
    ''' </summary>
    ''' <param name="source">変換元Active Directoryドメイン情報一覧(v422)</param>
    ''' <returns>変換先Active Directoryドメイン情報一覧</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CAuthSetting.ConvertList(source)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(newInfoV30)

    End Function

End Class
End Namespace
