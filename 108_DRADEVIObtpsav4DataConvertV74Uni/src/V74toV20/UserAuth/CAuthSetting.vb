' Converts V74 user authentication settings and Active Directory domain information to V20 by
' chaining the V74-to-V30, V30-to-V23 and V23-to-V20 converters, innermost first.
Imports V74UserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V74UserParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports V20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V20UserParam = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V74toV20.UserAuth
    ''' <summary>
    ''' Stateless, and all members are Shared.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' V74 to V20 AuthSetting
        ''' </summary>
        ''' <param name="source">V74DeviceUserAuthAuthSetting</param>
        ''' <param name="dest">V20DeviceUserAuthAuthSetting</param>
        ''' <returns>V20DeviceUserAuthAuthSetting or Error</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V74UserAuth.CAuthSetting, ByRef dest As V20UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V20UserAuth.CAuthSetting

            ' IsNeedTrack reaches only the first stage. The intermediate stages get Nothing as
            ' their destination, and the caller's dest is used only by the final V23-to-V20 call,
            ' whose result is returned.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(V74toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)

        End Function

        ''' <summary>
        ''' V74 to V20 AuthSettingList
        ''' </summary>
        ''' <param name="source">V74DeviceUserAuthParameterActiveDirectoryDomainInfo</param>
        ''' <returns>V20DeviceUserAuthParameterActiveDirectoryDomainInfo</returns>
        Public Overloads Shared Function ConvertList(ByVal source As V74UserParam.CActiveDirectoryDomainInfo) As V20UserParam.CActiveDirectoryDomainInfo


            ' Works on one domain info object by chaining the three ConvertList stages, and takes
            ' no destination object.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList _
                (V30toV23.UserAuth.CAuthSetting.ConvertList _
                 (V74toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function

    End Class
End Namespace
