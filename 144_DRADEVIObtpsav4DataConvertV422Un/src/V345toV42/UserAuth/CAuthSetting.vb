' Makes the Ver3.45-to-Ver4.2 user authentication conversions available under this namespace. Each
' call goes straight to the same-named shared function of
' DataConvertV42.UnityToUnity.V345toV42.UserAuth.CAuthSetting, and nothing is added here.
Namespace V345toV42.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証設定のVer3.45からVer4.2への変換
        ''' </summary>
        ''' <param name="source">変換元のユーザー認証設定(Ver3.45)</param>
        ''' <param name="dest">変換先のユーザー認証設定(Ver4.2)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As  _
                                                         DataObjectV42.Device.UserAuth.CAuthSetting) As  _
                                                                               DataObjectV42.Device.UserAuth.CAuthSetting

            ' source and the caller's dest reference are passed through untouched; take the
            ' returned object as the converted setting.
            Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes and returns one domain info object with no destination argument, so the result
            ' comes from the delegated call alone.
            Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function


    End Class
End Namespace
