Namespace V322toV41.UserAuth
    ''' <summary>
    ''' Authentication settings converter. Every public method forwards to the V41 library;
    ''' overloads are chosen by the source type and by whether a dest is given.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Copy data from CAuthSetting object to CAuthSetting object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting

            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CActiveDirectoryDomainInfo object to CActiveDirectoryDomainInfo object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This overload is picked when a dest is passed, and it yields V41 domain info. The
            ' one-argument overload with the same source type yields a CAuthenticationServerInfo
            ' instead.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        ''' <summary>
        ''' Create CAuthenticationServerInfo object from CServerSetting object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds a new authentication server entry from a server setting; no dest is involved.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Create CAuthenticationServerInfo object from CActiveDirectoryDomainInfo object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds an authentication server entry from domain info, unlike the two-argument
            ' overload above.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Change an original item to an added item
        ''' </summary>
        ''' <param name="enmEditFlag">Edit flag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag)
            ' Only ORIGINAL becomes ADD. Every other flag, including UPDATE and DELETE, is left
            ' unchanged. The flag is by reference, so the caller's variable is changed in place.
            Select Case enmEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
