' Converts V2.3 user authentication settings and Active Directory domain information into their
' V3.2 types. Both methods pass the source, and the caller's destination object by reference, to
' the methods of the same name on V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CAuthSetting.
' They return what comes back and keep no state between calls.
Namespace V23toV32.UserAuth
''' <summary>認証設定</summary>
''' <remarks></remarks>
Public Class CAuthSetting
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As V3.DataObjectV32.Device.UserAuth.CAuthSetting) _
                                                                As V3.DataObjectV32.Device.UserAuth.CAuthSetting
        ' ##For V23 to V3.2##
        Dim objAuthSettingV32 As V3.DataObjectV32.Device.UserAuth.CAuthSetting
        ' Converts the whole authentication setting. The returned V3.2 object is the result
        ' callers should keep, whether or not dest was supplied.
        objAuthSettingV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)
        Return objAuthSettingV32
    End Function
    '------------------------------------------------------------------</ConvertItem>--
    '--<ConvertList>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                 ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' ##For V23 to V3.2##
        Dim objDomainInfoV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' source and dest are each a single CActiveDirectoryDomainInfo, not a collection. The
        ' delegate's result is returned as is.
        objDomainInfoV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CAuthSetting.ConvertList(source, dest)
        Return objDomainInfoV32
    End Function
    '-----------------------------------------------------------------</ConvertList>--
End Class
End Namespace
