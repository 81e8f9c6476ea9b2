' Converts authentication settings from the V40 UserAuth model to V322. It handles the whole
' setting, plus server or Active Directory domain parameters through three ConvertList overloads.
' Each public method forwards to the same-named method of CAuthSetting in the DataConvertV322
' V40toV322.UserAuth namespace. A private helper adjusts an edit flag in place.
Option Strict Off
Option Explicit On

Imports CommonV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports CommonV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth

Namespace V40toV322.UserAuth
''' <summary>
''' CAuthSetting を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CommonV40.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As CommonV322.Device.UserAuth.CAuthSetting) As CommonV322.Device.UserAuth.CAuthSetting

        Return ConvV322.CAuthSetting.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' データコレクションを変換する(CActiveDirectoryDomainInfo)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CommonV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As CommonV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
     As CommonV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Overloads are chosen by argument count and source type: this one takes a ByRef V322
        ' CActiveDirectoryDomainInfo destination and returns that same type.
        Return ConvV322.CAuthSetting.ConvertList(source, dest)

    End Function
    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CommonV40.Device.UserAuth.Parameter.CServerSetting) _
     As CommonV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Maps a V40 CServerSetting to a V322 CAuthenticationServerInfo, a differently named type,
        ' with no destination argument.
        Return ConvV322.CAuthSetting.ConvertList(source)

    End Function
    ''' <summary>
    ''' データコレクションを変換する(CActiveDirectoryDomainInfo)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CommonV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
     As CommonV322.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Passing a CActiveDirectoryDomainInfo with one argument picks this overload, which yields
        ' a CAuthenticationServerInfo, unlike the two-argument form.
        Return ConvV322.CAuthSetting.ConvertList(source)

    End Function
    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <param name="enmEditFlag">編集フラグ</param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CommonV322.Device.Common.CEnumDefine.EEditFlag)

        ' enmEditFlag is ByRef, so the change is made on the caller's variable.
        Select Case enmEditFlag

            ' Only Appended is rewritten, to Modified; every other flag, Deleted included, stays
            ' as it was.
            Case CommonV322.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = CommonV322.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select

    End Sub

End Class
End Namespace
