' Converts V2.3 user-authentication settings and Active Directory domain info to V5.3. Each method
' first produces a V3.0 object through the v3 library, then passes it with the caller's dest to
' the V30toV53 converters.
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports KOM2 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports KM = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V23toV53.UserAuth

    Public Class CAuthSetting


        Public Shared Function ConvertItem(ByVal source As KOM.CAuthSetting, ByRef dest As KM.CAuthSetting, ByVal IsMonochrom As Boolean) As KM.CAuthSetting
            Dim item As KOM2.CAuthSetting = Nothing
            ' IsMonochrom reaches only the V3.0-to-V5.3 stage; the V2.3-to-V3.0 step takes no such
            ' flag.
            Return V30toV53.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, item), dest, IsMonochrom)
        End Function

        Public Shared Function ConvertList(ByVal source As KOM.Parameter.CActiveDirectoryDomainInfo, ByRef dest As KM.Parameter.CActiveDirectoryDomainInfo) As KM.Parameter.CActiveDirectoryDomainInfo
            Dim item As KOM2.Parameter.CActiveDirectoryDomainInfo = Nothing
            Return V30toV53.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, item), dest)
        End Function

    End Class


End Namespace
