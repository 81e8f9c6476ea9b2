
Namespace V32toV31.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is forwarded ByRef, so a replacement for dest made by the target is seen by the
        ''' caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The domain information goes in by value, and the converted object comes back only as the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
