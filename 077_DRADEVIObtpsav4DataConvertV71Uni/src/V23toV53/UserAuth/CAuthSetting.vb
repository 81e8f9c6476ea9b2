' Converts user authentication settings and Active Directory domain info from v2.3 to v5.3. It
' runs the v3 library's v2.3-to-v3.0 converter and passes the result to the local V30toV53
' converter.
Namespace V23toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingの設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsMonochrom"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
              ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
              ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
              ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' IsMonochrom is used only by the second stage. The first stage gets Nothing as its
            ' destination, so only the caller's dest is filled, by the v5.3 conversion.
            Return V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoの設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
             ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
             ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite the method name, this converts a single domain info object. The same
            ' two-stage pattern applies: Nothing as the first-stage destination, then the caller's
            ' dest.
            Return V30toV53.UserAuth.CAuthSetting.ConvertList( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function

    End Class
End Namespace
