' Forwards the V40-to-V41 conversion of user-authentication data. This covers the whole setting,
' Active Directory domain entries, and server or domain entries rebuilt as authentication-server
' records. Each public method passes its arguments unchanged to the same-named method reached
' through the V41UserAuth alias and returns its result, keeping no state. A private helper
' rewrites an edit flag in place, and its mapping differs from the V401 counterpart.
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.UserAuth

Namespace V40toV41.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Device.UserAuth.CAuthSetting, ByRef dest As V41Device.UserAuth.CAuthSetting) As V41Device.UserAuth.CAuthSetting

            ' dest is ByRef, so any replacement the called method makes through it reaches the
            ' caller's variable.
            Return V41UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As V40Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V41Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V41Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This two-argument overload fills a V41 domain entry the caller passes in, whereas
            ' the one-argument overloads return a new authentication-server record.
            Return V41UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As V40Device.UserAuth.Parameter.CServerSetting) As V41Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Overload resolution on the argument type picks this method for a server setting and
            ' the next one for a domain entry. Both return a CAuthenticationServerInfo.
            Return V41UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As V40Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V41Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return V41UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' 「EditFlag」を設定する
        ''' </summary>
        ''' <param name="enmEditFlag">EditFlag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V41Device.Common.CEnumDefine.EEditFlag)

            ' Only Registered is rewritten, to Appended, through the ByRef argument; every other
            ' value is left as it was. The V401 helper instead turns OMIT into ADD.
            Select Case enmEditFlag
                Case V41Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = V41Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
