' Gives V34-to-V4.1 user-authentication conversion entry points. Each public function passes its
' arguments unchanged to the same-named function of
' DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting and returns that result, so the field
' mapping itself lives in that class. The ConvertList overloads differ only by parameter types and
' count. The two-argument form fills a V4.1 CActiveDirectoryDomainInfo. The two one-argument forms
' turn either a V34 CServerSetting or a V34 CActiveDirectoryDomainInfo into the same V4.1
' CAuthenticationServerInfo type. The private SetEditFlag rewrites an edit flag in place and
' shares no state with the forwarding functions.
Imports DataObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DataObjectNew41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports ListObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports ParameterObjectNew41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag


Namespace V34toV41.UserAuth
    ''' <summary>
    ''' CAuthSettingクラスを変換する関数を提供するクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "関数"
        ''' <summary>
        ''' V34のCAuthSettingを4.1のCAuthSettingに変換する関数です。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectOld34.CAuthSetting, _
                                           ByRef dest As DataObjectNew41.CAuthSetting) _
                                           As DataObjectNew41.CAuthSetting

            ' dest is handed on as received, and this wrapper returns what the delegate returns
            ' rather than dest, so callers should use the returned instance.
            Dim result As DataObjectNew41.CAuthSetting = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return result
        End Function


        ''' <summary>
        ''' ユーザー認証情報リストを変換する関数です
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertList(ByVal source As ListObjectOld34.CActiveDirectoryDomainInfo, _
                                            ByRef dest As ParameterObjectNew41.CActiveDirectoryDomainInfo) _
                                            As ParameterObjectNew41.CActiveDirectoryDomainInfo

            ' This overload is chosen over the one-argument CActiveDirectoryDomainInfo overload
            ' only when a dest is supplied. Both take the same V34 type but produce different V4.1
            ' types.
            Dim result As ParameterObjectNew41.CActiveDirectoryDomainInfo = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
            Return result
        End Function


        ''' <summary>
        ''' ServerSettingを4.1のCAuthenticationServerInfoに変換する関数です。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertList(ByVal source As ListObjectOld34.CServerSetting) _
            As ParameterObjectNew41.CAuthenticationServerInfo

            Dim result As ParameterObjectNew41.CAuthenticationServerInfo = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting.ConvertList(source)
            Return result
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoを4.1のCAuthenticationServerInfoに変換する関数です。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertList(ByVal source As ListObjectOld34.CActiveDirectoryDomainInfo) _
            As ParameterObjectNew41.CAuthenticationServerInfo

            ' This overload and the CServerSetting one both return CAuthenticationServerInfo, so
            ' server settings and Active Directory domain entries end up in one V4.1 type.
            Dim result As ParameterObjectNew41.CAuthenticationServerInfo = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CAuthSetting.ConvertList(source)
            Return result
        End Function

        ''' <summary>
        ''' 編集フラグを0と1、0と3の場合は、[01:新規]に変換します。<BR/>
        ''' </summary>
        ''' <param name="enmEditFlag">変換するEditFlag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EditFlag)
            ' Only Deleted is changed, to Appended. Every other value, Modified included, passes
            ' through unchanged, and because the parameter is ByRef the caller's variable is
            ' updated directly.
            Select Case enmEditFlag
                Case EditFlag.Deleted
                    enmEditFlag = EditFlag.Appended
            End Select
        End Sub
#End Region
    End Class
End Namespace
