' Converts the user-authentication settings and their server and Active Directory domain
' parameters from V322 to V401. Calls go unchanged to the CAuthSetting class under
' DataConvertV401.UnityToUnity.V322toV401.UserAuth. The class holds no state, and it also has a
' private helper that normalises a V401 edit flag.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Three ConvertList overloads exist. The compiler picks this one only when a domain-info
        ''' source and a dest are both given. The single-argument overloads return a V401
        ''' authentication-server info instead.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                      ByRef dest As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CServerSetting) As V401.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        Public Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V401.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Because the flag is passed ByRef, it is changed in place: SetBeforeAndUpdate becomes
        ''' Update, and every other value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V401.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.SetBeforeAndUpdate
                    enmEditFlag = V401.Device.Common.CEnumDefine.EEditFlag.Update
            End Select
        End Sub

    End Class
End Namespace
