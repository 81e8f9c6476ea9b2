' Converts user authentication settings and the Active Directory domain info from v2.3 to v3.4.
' Each method makes the v3.0 form with V23toV30, passing Nothing as its destination, then converts
' that to v3.4 with V30toV34 using the caller's dest.
Namespace V23toV34.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Although named ConvertList, this takes a single domain-info object. Only the second step
        ''' sees the caller's dest.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
    End Class
End Namespace
