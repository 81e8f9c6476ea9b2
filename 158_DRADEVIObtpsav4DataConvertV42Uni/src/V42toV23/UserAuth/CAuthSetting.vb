' Converts V42 user-authentication settings to V23 in two hops. Each method runs the V42-to-V30
' converter first and feeds its V30 result into the V30-to-V23 converter, so nothing from V42
' reaches V23 unless V30 can hold it.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports V30toV23UserAuth = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V42toV23.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As V42.CAuthSetting, ByRef dest As V23.CAuthSetting) As V23.CAuthSetting
            Dim v30AuthSetting As V30.CAuthSetting = Nothing
            ' The intermediate starts as Nothing, so the V30 object used is whatever the first
            ' converter returns. dest goes ByRef to the second step and may be replaced there.
            v30AuthSetting = V42toV30.UserAuth.CAuthSetting.ConvertItem(source, v30AuthSetting)
            Return V30toV23UserAuth.CAuthSetting.ConvertItem(v30AuthSetting, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As V42.Parameter.CActiveDirectoryDomainInfo) As V23.Parameter.CActiveDirectoryDomainInfo
            Dim v30AuthSetting As V30.Parameter.CActiveDirectoryDomainInfo = Nothing
            v30AuthSetting = V42toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return V30toV23UserAuth.CAuthSetting.ConvertList(v30AuthSetting)
        End Function
    End Class

End Namespace
