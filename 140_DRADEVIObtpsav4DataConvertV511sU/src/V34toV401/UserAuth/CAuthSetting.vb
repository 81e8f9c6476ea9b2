' Converts V34 authentication settings, Active Directory domain info and server settings into V401
' objects. Each public function forwards its arguments to the same-named method of
' DataConvertV401.UnityToUnity.V34toV401.UserAuth.CAuthSetting and returns that result unchanged.
' Every member is Shared and the class has no fields, so calls share no state and need no set
' order.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth

Namespace V34toV401.UserAuth

Public Class CAuthSetting

    ''' <summary>
    ''' Types are written out in full because this class, the V34 type and the V401 type are all
    ''' named CAuthSetting.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' Only this ConvertList overload takes a dest. A call with a single CActiveDirectoryDomainInfo
    ''' argument binds to the overload further down and yields a CAuthenticationServerInfo instead.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CAuthSetting.ConvertList(source)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CAuthSetting.ConvertList(source)

    End Function

    ' 【プロトコル】
    ' EditFlag = Addの場合、Updateを設定する。
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

        ' The flag is ByRef, so the caller's own variable is rewritten. With no Case Else, eUpdate
        ' and every other value pass through unchanged.
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.eAdd
                enmEditFlag = CEnumDefine.EEditFlag.eUpdate
        End Select

    End Sub

End Class
End Namespace
