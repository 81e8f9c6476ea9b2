' Converts v3.1 authentication settings and Active Directory domain information to v3.0. Both
' methods pass their arguments unchanged to the matching v3.1 converter and return its result, so
' the mapping rules are decided there.
Namespace V31toV30.UserAuth
    Public Class CAuthSetting
#Region "Convert Unity Objects"

        ''' <summary>
        ''' 認証機能（認証デバイス設定）
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' dest is forwarded exactly as received; this method adds no logic of its own.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function
#End Region

        ''' <summary>
        ''' Active Directoryドメイン情報
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite the method name, a single domain-information object is converted and
            ' returned.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class
End Namespace
