' Converts user authentication settings and Active Directory domain information from v2 to V61 by
' nesting the v2-to-V23, V23-to-V30 and V30-to-V61 converters, innermost first. The intermediate
' stages get Nothing as their destination. The caller's dest and, for the settings, the monochrome
' flag go only to the final stage.
Namespace V20toV61.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.UserAuth.CAuthSetting
            ' IsMonochrome is not given to the first two stages; it affects only the V30toV61
            ' conversion.
            Return V30toV61.UserAuth.CAuthSetting.ConvertItem( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), _
                dest, IsMonochrome)
        End Function


        ''' <summary>
        ''' ActiveDirectoryドメインリスト情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, this method converts a single domain info object rather than a
            ' collection, and each stage's result is passed straight to the next.
            Return V30toV61.UserAuth.CAuthSetting.ConvertList( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), _
                dest)
        End Function
    End Class
End Namespace
