' Passes V42-to-V20 device-authentication settings and Active Directory domain info to the
' same-named class in the DataConvertV42 library, fully qualified so the call does not loop back
' into this class.
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV20.UserAuth
    ''' <summary>
    ''' 本体認証専用設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' Settings are converted entirely by the V42 library, with dest forwarded as given.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 個別設定調整
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this converts a single domain-info object, which is all the V42
            ' library receives.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class

End Namespace
