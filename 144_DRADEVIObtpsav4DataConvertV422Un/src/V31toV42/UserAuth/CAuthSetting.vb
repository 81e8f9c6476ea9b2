' Forwards conversions of user-authentication settings from the v3.1 objects aliased PrintStar to
' the v4.2 objects aliased PS42. Each public call hands its arguments to the same-named method of
' CAuthSetting in the ConvV42 namespace and returns that result. The class has no fields, so calls
' need no particular order.
Option Explicit On
Option Strict On

Imports PrintStar = DRADEVIO.bt.psa.v3.DataObjectV31
Imports PS42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports ConvV42 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.UserAuth

Namespace V31toV42.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As PrintStar.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As PS42.Device.UserAuth.CAuthSetting) As _
                                        PS42.Device.UserAuth.CAuthSetting
            Return ConvV42.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertList is overloaded by argument list. A CActiveDirectoryDomainInfo passed with a
        ''' dest comes here and yields domain info, while the same source passed alone reaches the
        ''' overload below and yields a CAuthenticationServerInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As PrintStar.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As PS42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As PS42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return ConvV42.CAuthSetting.ConvertList(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As PrintStar.Device.UserAuth.Parameter.CServerSetting) As PS42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return ConvV42.CAuthSetting.ConvertList(source)
        End Function

        Public Shared Function ConvertList(ByVal source As PrintStar.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As PS42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return ConvV42.CAuthSetting.ConvertList(source)
        End Function

        ''' <summary>
        ''' Works through ByRef, so the caller's own variable changes: Deleted becomes MODIFIED, and
        ''' any other value passes through untouched.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As PS42.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                '削除→変更
                Case PS42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = PS42.Device.Common.CEnumDefine.EEditFlag.MODIFIED
            End Select

        End Sub

    End Class
End Namespace
