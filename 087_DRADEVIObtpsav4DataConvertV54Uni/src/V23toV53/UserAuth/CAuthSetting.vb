Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Class for auth setting
    ''' </summary>
    ''' <remarks>2011/12/23</remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <param name="IsMonochrom">True => is monochrom ; else  is color </param>
        ''' <remarks>2011/12/15</remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            'v23 to v30
            Dim pDestAuthSetting As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' No v3.0 target is supplied, so the intermediate result comes only from the return
            ' value. The caller's ByRef dest and IsMonochrom reach the v3.0-to-v5.3 stage only.
            pDestAuthSetting = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(pDestAuthSetting, dest, IsMonochrom)
        End Function
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/15</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'v23 to v30
            Dim pDestDomainInfo As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' As in ConvertItem, Nothing goes to the first stage, and the caller's dest is handed
            ' only to the v3.0-to-v5.3 step.
            pDestDomainInfo = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(pDestDomainInfo, dest)
        End Function
    End Class
End Namespace
