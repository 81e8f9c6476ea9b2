' Converts V23 authentication settings and Active Directory domain info to V53 through V30, using
' the DataConvertV30 converter first and the DataConvertV612 converter second.
Namespace V23toV53.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' IsMonochrom is needed only by the V53 stage. The V30 stage gets Nothing as its
            ' target, so the caller's dest goes only to the second call.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(V30, dest, IsMonochrom)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Domain info follows the same pattern, with Nothing as the V30 target and the
            ' caller's dest passed only to the V53 stage.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(V30, dest)

        End Function
    End Class
End Namespace
