' Forwards v2.0 user authentication settings and their Active Directory domain info to the
' matching converters under DataConvertV42.UnityToUnity.V20toV42.UserAuth, which produce the v4.2
' objects.
#Region " Option & Import "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace V20toV42.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV42.Device.UserAuth.CAuthSetting) As v4.DataObjectV42.Device.UserAuth.CAuthSetting
            Dim result As v4.DataObjectV42.Device.UserAuth.CAuthSetting
            ' dest is passed on by reference, so if the callee assigns a new object to it, the
            ' caller's variable changes as well; the returned value is whatever the callee
            ' returns.
            result = DataConvertV42.UnityToUnity.V20toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return result
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            result = DataConvertV42.UnityToUnity.V20toV42.UserAuth.CAuthSetting.ConvertList(source, dest)
            Return result
        End Function

    End Class

End Namespace
