' Shared helpers for the authentication settings screen. Edit and error checks delegate to the
' data object itself, which shares this class's name and so is always written with its full
' namespace. Validator runs Define.Validater and then SecurityValidator. SecurityValidator applies
' only at high security level and collects every violated rule into two parallel ByRef arrays. The
' class also supplies fixed combo item lists, uppercases the NTLM domain in place, and compares a
' working copy of the settings with an original to detect changes.
#Region "インポートステートメント"

Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library

#End Region

Namespace Utility
Public Class CAuthSetting

#Region "[認証設定]画面"

#Region "[認証設定]"

    ''' <summary>
    ''' [認証設定]の変更をチェックする
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean

        Return objAuthSetting.IsEdited()

    End Function

    ''' <summary>
    ''' [認証設定]のエラーをチェックする
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsError(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean

        Return objAuthSetting.IsError()

    End Function

    ''' <summary>
    ''' ユーザー認証とアカウントトラックが設定されているか返す
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean
        With objAuthSetting
            ' Only UserAuthAndTrack returns True; every other simple mode returns False.
            Select Case .SimpleAuthenticateMode
                Case DataObjectV40.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
            Return False
        End With
    End Function


    ''' <summary>
    ''' 「認証設定」のバリデートを行う
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <param name="objSecurity"></param>
    ''' <param name="strErrorResource"></param>
    ''' <param name="strSecurityErrorResourceList"></param>
    ''' <param name="objSecurityErrorItemList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Validator(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                     ByVal objSecurity As CSecurity, _
                                      ByRef strErrorResource As String, _
                                      ByRef strSecurityErrorResourceList As String(), _
                                      ByRef objSecurityErrorItemList As Define.Constant.Fixed.AUTH_SETTING() _
                                        ) As Boolean

        ' Security failures are reported through the two arrays, so this string stays empty on
        ' that path.
        strErrorResource = ""

        If Not Define.Validater.Execute(objAuthSetting) Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        ' Runs only when basic validation passed. Its failure replaces the object's EditFlag with
        ' Modified|OnError.
        If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
            objAuthSetting.EditFlag = EEditFlag.Modified Or EEditFlag.OnError
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Changes the passed object in place. The domain is read from AuthMode.ServerSetting and
    ''' written back to the same property.
    ''' </summary>
    Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting)
        ' ドメイン名をすべて大文字に
        oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
    End Sub

    ''' <summary>
    ''' [認証動作]リスト一覧のカラムコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLimitActionItemList() As ArrayList
        ' Two items in a fixed order, Passing then NoPassing, in a new list on each call.
        Dim objLimitActionItemList As New ArrayList
        With objLimitActionItemList
            .Add(New v2.Library.Combo.CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
            .Add(New v2.Library.Combo.CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
        End With
        Return objLimitActionItemList
    End Function

    ''' <summary>
    ''' [認証タイプ]リスト一覧のカラムコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthTypeItemList() As ArrayList
        Dim objAuthTypeItemList As New ArrayList
        With objAuthTypeItemList
            .Add(New v2.Library.Combo.CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
            .Add(New v2.Library.Combo.CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
        End With
        Return objAuthTypeItemList
    End Function

    ''' <summary>
    ''' [サーバ種別]リスト一覧のカラムコレクションを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetServerTypeItemList() As ArrayList
        ' Three server types, in the order ActiveDirectory, Ntlm, Nds.
        Dim objServerTypeItemList As New ArrayList
        With objServerTypeItemList
            .Add(New v2.Library.Combo.CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
            .Add(New v2.Library.Combo.CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
            .Add(New v2.Library.Combo.CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))
        End With
        Return objServerTypeItemList
    End Function


    ''' <summary>
    ''' [セキュリティー設定]の文字列を返す
    ''' </summary>
    ''' <param name="objAuthSetting"></param>    
    ''' <param name="objSecurity"></param>
    ''' <param name="strErrorResource"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                             ByVal objSecurity As CSecurity, _
                                             ByRef strErrorResource As String(), _
                                             ByRef objErrorItem As Define.Constant.Fixed.AUTH_SETTING() _
                                            ) As Boolean
        ' Returns without touching either array, so the caller's arrays keep whatever they held
        ' before, possibly Nothing.
        If objSecurity.IsSerurityLevelHigh = False Then
            ' セキュリ ティモードが「強」でない場合、エラーなし
            Return True
        End If

        ' セキュリ ティモードが「強」の場合、以下の場合にエラー
        Dim iRet As Integer = 0
        ' （１）共通設定の「ユーザー認証なしのプリント設定」はオフでなければならない
        If objAuthSetting.CommonMode.IsNoAuthPrintOn = True Then
            ' Both arrays grow together, so index i of objErrorItem and index i of
            ' strErrorResource describe the same violation. Any longer array passed in is
            ' truncated to the number of violations.
            ReDim Preserve objErrorItem(iRet)
            ReDim Preserve strErrorResource(iRet)
            objErrorItem(iRet) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
            strErrorResource(iRet) = "Error_SecurityMode_BanNoAuthPrint"
            iRet += 1
        End If
        ' （２）「認証タイプ」は、「ユーザーリスト方式」がオフでなければならない
        If objAuthSetting.AuthMode.IsListOn = True Then
            ' For example, if NoAuthPrint is off but the list mode and public user are on, these
            ' two errors land at indexes 0 and 1.
            ReDim Preserve objErrorItem(iRet)
            ReDim Preserve strErrorResource(iRet)
            objErrorItem(iRet) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
            strErrorResource(iRet) = "Error_SecurityMode_BanUserListOn"
            iRet += 1
        End If
        ' （３）「認証タイプ」が「サーバー」の場合、「パブリックユーザーは認証なしで使用する」はオフでなければならない
        If objAuthSetting.AuthMode.IsPublicUser = True Then
            ReDim Preserve objErrorItem(iRet)
            ReDim Preserve strErrorResource(iRet)
            objErrorItem(iRet) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
            strErrorResource(iRet) = "Error_SecurityMode_BanPublicUser"
            iRet += 1
        End If
        ' All three rules are checked before returning, so every violation is reported at once
        ' rather than only the first.
        If iRet > 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' [認証サーバー]リストの変更をチェックする
    ''' </summary>
    ''' <param name="objServerSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsEditedServerSetting(ByVal objServerSetting As CServerSetting) As Boolean

        ' Or, not OrElse, is used, so both IsEdited and IsModified are always called.
        ' DefaultServerModifyFlag is not consulted here.
        Return objServerSetting.AuthenticationServerInfoList.IsEdited() Or objServerSetting.FunctionLimit.IsModified()

    End Function

    ''' <summary>
    ''' [認証サーバー]リストのエラーをチェックする
    ''' </summary>
    ''' <param name="objServerSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsErrorServerSetting(ByVal objServerSetting As CServerSetting) As Boolean

        ' Only the server list counts, and FunctionLimit errors are not considered here.
        Return objServerSetting.AuthenticationServerInfoList.IsError()

    End Function

    ''' <summary>
    ''' 認証設定コントロールに変更が加えられたか返す
    ''' </summary>
    ''' <param name="objTargetAuthSetting"></param>
    ''' <param name="objOriginalAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                               ByVal objOriginalAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean

        ' Each section is compared with Equals, and True is returned at the first difference
        ' found.
        With objTargetAuthSetting
            If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then Return True
            If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then Return True
            If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then Return True

            ' PublicUserSetting is compared only while the target has public user on. When it is
            ' off, changes there are not reported.
            If .AuthMode.IsPublicUser Then
                If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then Return True
            End If
        End With
        Return False

    End Function
#End Region
#End Region

End Class
End Namespace
