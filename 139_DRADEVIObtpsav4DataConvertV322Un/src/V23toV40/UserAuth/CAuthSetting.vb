Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV40.UserAuth
    ''' <summary>
    ''' V23-to-V40 authentication setting conversions. Arguments are forwarded to v4.DataConvertV40
    ''' in the same order.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' V20 AuthSeting To V30 AuthSetting
        ''' </summary>
        ''' <param name="source">V20 AuthSeting</param>
        ''' <param name="dest">V30 AuthSeting</param>
        ''' <returns>V30 AuthSeting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) _
                                As v4.DataObjectV40.Device.UserAuth.CAuthSetting

            ' dest is ByRef and passed straight on, so the delegated converter can replace the
            ' caller's variable. The returned object comes from that same call.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function
        ''' <summary>
        ''' V20 AuthSeting To V30 AuthSetting
        ''' </summary>
        ''' <param name="source">V20 Domain Info</param>
        ''' <param name="dest">V30 Domain Info</param>
        ''' <returns>V30 AuthSeting Domain Info</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Active Directory domain info follows the same ByRef dest pattern as ConvertItem.
            Return v4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class
End Namespace
