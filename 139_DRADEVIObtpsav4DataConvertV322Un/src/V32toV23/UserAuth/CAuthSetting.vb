' Converts the V3.2 authentication setting, and its Active Directory domain info parameter, into
' V2.3 user-auth objects. Each call is forwarded to
' DataConvertV32.UnityToUnity.V32toV23.UserAuth.CAuthSetting under Option Strict On.
Option Strict On

Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ConvertV32UserAuth = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth

Namespace V32toV23.UserAuth
Public Class CAuthSetting
    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <param name="source">変換元の内容</param>
    ''' <param name="dest">変換先のオブジェクト</param>
    Public Shared Function ConvertItem(ByVal source As V32UserAuth.CAuthSetting, ByRef dest As V23UserAuth.CAuthSetting) As V23UserAuth.CAuthSetting

        ' dest is ByRef, so a replacement object made by the delegate can reach the caller.
        Return ConvertV32UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V32UserAuth.Parameter.CActiveDirectoryDomainInfo) As V23UserAuth.Parameter.CActiveDirectoryDomainInfo


        ' ConvertList takes a single CActiveDirectoryDomainInfo object, not a collection, and
        ' returns the delegate's V2.3 result unchanged.
        Return ConvertV32UserAuth.CAuthSetting.ConvertList(source)

    End Function


End Class
End Namespace
