Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V23toV60
    Namespace UserAuth
        Public Class CAuthSetting
#Region "Move Function"


            ''' <summary>
            ''' IsMonochrom is not given to the v2.3 to v3.0 converter, so the intermediate v3.0
            ''' settings cannot differ between colour and monochrome devices.
            ''' </summary>
            Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As V60.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As V60.Device.UserAuth.CAuthSetting
                Dim v23Auth As v2.DataObjectV23.Device.UserAuth.CAuthSetting
                Dim v30Auth As v3.DataObjectV30.Device.UserAuth.CAuthSetting
                Dim v30AuthDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

                v23Auth = source
                v30Auth = V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Auth, v30AuthDest)
                Return V30toV60.UserAuth.CAuthSetting.ConvertItem(v30Auth, dest, IsMonochrom)
            End Function

            ''' <summary>
            ''' Converts one Active Directory domain info object using the same two hops, with a
            ''' Nothing v3.0 destination and the caller's dest for v6.0.
            ''' </summary>
            Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                               ByRef dest As V60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                Dim v23InfoSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                Dim v30InfoSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                Dim v30InfoDest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

                v23InfoSetting = source
                v30InfoSetting = V23toV30.UserAuth.CAuthSetting.ConvertList(v23InfoSetting, v30InfoDest)

                Return V30toV60.UserAuth.CAuthSetting.ConvertList(v30InfoSetting, dest)
            End Function


#End Region
        End Class
    End Namespace
End Namespace
