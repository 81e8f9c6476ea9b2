
' Converts V34 user-authentication settings and Active Directory domain info to the V30 model.
' Each method hands its arguments unchanged to the same-named DataConvertV34 V34toV30 converter
' and returns that result.
Namespace V34toV30.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is taken ByRef and handed on, so the caller's variable is replaced only if the
        ''' delegate also takes it ByRef and assigns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Only the source goes in; the V30 domain info returned is built by the delegate.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
