' Converts authentication settings and their Active Directory domain info from V521 to V23 through
' a V30 intermediate, running the V521toV30 converter and then V30toV23.
Namespace V521toV23.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is forwarded only to the first stage, and the V30 target starts as
            ' Nothing; the caller's dest is used solely by the V30toV23 step.
            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = V521toV30.UserAuth.CAuthSetting.ConvertItem(source, wdestV30, IsNeedTrack)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(wtmpV30, dest))
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V521toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(wtmpV30))
        End Function

    End Class
End Namespace
