' Converts V23 authentication settings and Active Directory domain info to the V72 model via the
' V23toV30 converter and then the V30toV72 one, returning the second stage's result.
Namespace V23toV72.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
                                             ByVal IsMonochrom As Boolean) As v4.DataObjectV72.Device.UserAuth.CAuthSetting

        ' The monochrome flag and the caller's dest reach only the second stage; the first stage
        ' receives Nothing as its destination.
        Return V30toV72.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing),
                                                                 dest, _
                                                                 IsMonochrom)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                              ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Takes and returns a single domain-info object, not a collection, with the same two-stage
        ' chain.
        Return DataConvertV72.UnityToUnity.V30toV72.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

    End Function

End Class
End Namespace
