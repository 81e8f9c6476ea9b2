' Converts v4.1 user-authentication settings to v3.2.2 by forwarding to
' UnityToUnity.V41toV322.UserAuth.CAuthSetting. ConvertItem takes the whole setting through a
' ByRef destination, and ConvertList converts the Active Directory domain parameter on its own.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2dat = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4dat = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V41toV322.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v4.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v2.Device.UserAuth.CAuthSetting) As v2.Device.UserAuth.CAuthSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' The domain-info object is forwarded and the converted v3.2.2 object is returned. No
    ''' destination parameter is involved.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CAuthSetting.ConvertList(source)
    End Function

End Class
End Namespace
