' Exposes the V31-to-V32 user authentication conversions, each forwarded unchanged to the
' same-named method of UnityToUnity.V31toV32.UserAuth.CAuthSetting with its result returned as is.
' ConvertItem and the two-argument ConvertList write into a ByRef V32 destination. The two
' one-argument ConvertList overloads each take a V31 server setting or a V31 Active Directory
' domain record and return a V32 CAuthenticationServerInfo. No state is kept between calls.
Namespace V31toV32.UserAuth

    Public Class CAuthSetting

        ' ユーザー認証データのV32化処理


        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        '''  Active Directory Domain情報(V31) → H32への情報移行(割当)
        ''' </summary>
        ''' <param name="objV31ActiveDirectoryDomainInfo"></param>
        ''' <param name="objV32ActiveDirectoryDomainInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV31ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef objV32ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This overload is chosen when a destination is supplied and returns a V32
            ' CActiveDirectoryDomainInfo. The one-argument overload on the same V31 type returns
            ' CAuthenticationServerInfo instead.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CAuthSetting.ConvertList(objV31ActiveDirectoryDomainInfo, objV32ActiveDirectoryDomainInfo)

        End Function


        ''' <summary>
        '''  ServerSetting情報(V30) → H32への情報移行(割当)
        ''' </summary>
        ''' <param name="objV30ServerSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' The two one-argument ConvertList overloads differ only in parameter type, so a call
            ' passing a literal Nothing is ambiguous to the compiler. The argument must be typed
            ' so that the intended overload is picked.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)


        End Function


        ''' <summary>
        '''  ActiveDirectoryDomainInfo情報(V30) → H32への情報移行(割当)
        ''' </summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)

        End Function

    End Class

End Namespace
