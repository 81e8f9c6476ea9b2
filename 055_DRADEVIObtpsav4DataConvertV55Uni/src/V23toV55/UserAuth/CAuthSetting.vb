' Converts the user-authentication setting and its domain info from v2.3 to v5.5. Each value goes
' through a v3.0 intermediate that the V23toV30 converter builds and the V30toV55 converter
' finishes.
Namespace V23toV55.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV55.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV55.Device.UserAuth.CAuthSetting
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The Nothing local is passed as the first stage's destination and then overwritten
            ' with its result, so the intermediate is whatever that stage returns.
            intermediateItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, intermediateItem)
            ' IsMonochrom affects only the V30toV55 stage; the V23toV30 stage never sees it.
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CAuthSetting.ConvertItem(intermediateItem, dest, IsMonochrom)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim intermediateItem As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' Same pattern for the domain info: the first stage starts from a Nothing destination,
            ' and only the caller's ByRef dest reaches the second stage.
            intermediateItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, intermediateItem)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CAuthSetting.ConvertList(intermediateItem, dest)
        End Function

    End Class
End Namespace
