' Forwards V41-to-V42 conversion of authentication settings and Active Directory domain
' information to the class of the same name under DataConvertV42.UnityToUnity, passing every
' argument through unchanged and returning its result.
Namespace V41toV42.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is passed on as is, so the caller sees a replacement object only if
        ''' the delegate also takes it ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
