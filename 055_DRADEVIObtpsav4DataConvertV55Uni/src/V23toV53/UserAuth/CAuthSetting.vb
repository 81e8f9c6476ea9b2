' Converts authentication settings and a single CActiveDirectoryDomainInfo from V23 to V53. Each
' method runs the V23-to-V30 converter and passes its result to the V30-to-V53 converter.
Namespace V23toV53.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' IsMonochrom is used only by the V53 stage. The V30 stage gets source and Nothing, and
        ' dest is forwarded by reference to the V53 stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info follows the same two-stage chain, but no monochrome flag is involved.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function

End Class
End Namespace
