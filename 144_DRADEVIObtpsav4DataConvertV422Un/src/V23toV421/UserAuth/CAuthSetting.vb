' Converts V2.3 user-authentication settings and Active Directory domain info to V4.2.1. Each
' method first builds the V3.0 equivalent through the V3.0 convert library, then passes that
' object along with the caller's destination to V30toV421.UserAuth.CAuthSetting, which returns the
' V4.2.1 result.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV31.UnityToUnity.V30toV31.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V23toV421.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV421.Device.UserAuth.CAuthSetting) As v4.DataObjectV421.Device.UserAuth.CAuthSetting
            Dim src As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            src = source
            Dim tmpDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Passing Nothing leaves the V3.0 converter to provide the intermediate object, which
            ' is kept only long enough to feed the next step.
            tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(src, Nothing)
            Return V30toV421.UserAuth.CAuthSetting.ConvertItem(tmpDest, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,ByRef dest As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            src = source
            Dim tmpDest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            tmpDest = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(src,Nothing)
            ' dest is ByRef at both levels here, so if the V3.0-to-V4.2.1 step assigns a new
            ' object to it, the caller's variable receives that object too.
            Return V30toV421.UserAuth.CAuthSetting.ConvertList(tmpDest,dest)
        End Function
    End Class
End Namespace
