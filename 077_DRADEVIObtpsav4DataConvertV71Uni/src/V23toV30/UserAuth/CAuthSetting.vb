' Forwards the v2.3-to-v3.0 conversion of user authentication settings and of Active Directory
' domain info to the same-named class in the v3 converter library, keeping no state of its own.
Namespace V23toV30.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingの設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
              ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoの設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
             ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
             ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this converts one domain info object, not a list. dest is passed
            ' by reference, so a replacement made by the v3 converter reaches the caller.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class
End Namespace
