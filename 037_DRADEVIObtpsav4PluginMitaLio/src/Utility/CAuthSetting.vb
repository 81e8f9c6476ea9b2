' Helper logic for the authentication settings object: pass-through edit and error checks, a test
' for the user-auth-plus-tracking mode, validation, fixed combo-box choice lists, NTLM domain
' upper-casing, and change detection against an original copy. Validator runs the shared
' Define.Validater constraint check first. Only if that passes does it run SecurityValidator,
' which under high security puts one error item and one resource key per forbidden option into the
' caller's arrays. DoChangeAuthSetting compares sub-objects in a fixed order and stops at the
' first difference. The server-setting edit and error checks here read fewer flags than those in
' CAuthServerSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Converter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports System.Windows.Forms
Imports System.Collections
Imports System

Namespace Utility

    ''' <summary>
    '''     設定(認証関連)クラス
    ''' </summary>
    Public Class CAuthSetting

#Region "編集処理"

        ''' <summary>
        ''' 編集されているかどうかを返す
        ''' </summary>
        Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean

            ' Passes the setting's own flag through without further checks.
            Return objAuthSetting.IsEdited

        End Function

#End Region

#Region "エラー処理"

        ''' <summary>
        ''' エラーが発生しているかを返す
        ''' </summary>
        Public Shared Function IsError(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean

            Return objAuthSetting.IsError

        End Function

#End Region

#Region "認証モード判定"

        ''' <summary>
        ''' ユーザー認証とアカウントトラックの併用かどうかを返す
        ''' </summary>
        Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean

            ' Only the UserAuthAndTrack value returns True; every other mode falls through to
            ' False.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select

            Return False

        End Function

#End Region

#Region "妥当性チェック"

        ''' <summary>
        '''     設定(認証関連)-設定項目の妥当制チェック
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                          ByVal objSecurity As DataObjectV401.Device.AdminSetting.Permanent.CSecurity, _
                                          ByRef strErrorResource As String, _
                                          ByRef strSecurityErrorResourceList() As String, _
                                          ByRef objSecurityErrorItemList() As Fixed.AUTH_SETTING) As Boolean

            ' Cleared first; security failures are reported through the two arrays, not through
            ' this string, so it stays empty when only SecurityValidator fails.
            strErrorResource = ""

            ' 制約チェック
            If Not Define.Validater.Execute(objAuthSetting) Then
                ' Reads the shared validator state set by the Execute call just above; on this
                ' path SecurityValidator does not run and EditFlag is left unchanged.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' セキュリティー設定のチェック
            If SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) = False Then
                ' Only a security failure marks the whole setting OnError here.
                objAuthSetting.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        '''     設定(認証関連)リミットアクションリストアイテム取得処理
        ''' </summary>
        Public Shared Function GetLimitActionItemList() As ArrayList

            'リミットアクション
            Dim m_tmpLimitActionItemList As New ArrayList
            ' Passing and NoPassing are fixed value strings; the display text comes from
            ' resources.
            With m_tmpLimitActionItemList
                ' （パッシング)"
                .Add(New CComboBoxListItem( _
                    "Passing", _
                    Library.CResource.GetResource("LimitAction_Passing", "", "")))
                ' （パッシングなし)"
                .Add(New CComboBoxListItem( _
                    "NoPassing", _
                    Library.CResource.GetResource("LimitAction_NoPassing", "", "")))
            End With

            Return m_tmpLimitActionItemList

        End Function

        ''' <summary>
        '''     設定(認証関連)アカウント種別項目コンボボックスリストアイテム取得処理
        ''' </summary>
        Public Shared Function GetAuthTypeItemList() As ArrayList

            'アカウント種別
            Dim m_tmpAuthTypeItemLitItem As New ArrayList
            ' Device comes first and Server second; only the display text comes from resources.
            With m_tmpAuthTypeItemLitItem
                ' （ユーザーパスワードは）本機で認証する）"
                .Add(New CComboBoxListItem( _
                    "Device", _
                    Library.CResource.GetResource("AuthType_Device", "", "")))
                ' （ユーザーパスワードは）サーバーで認証する）"
                .Add(New CComboBoxListItem( _
                    "Server", _
                    Library.CResource.GetResource("AuthType_Server", "", "")))
            End With

            Return m_tmpAuthTypeItemLitItem

        End Function

        ''' <summary>
        '''     設定(認証関連)-サーバー設定-サーバーの種別項目コンボボックスリストアイテム取得処理
        ''' </summary>
        Public Shared Function GetServerTypeItemList() As ArrayList

            'サーバーの種別
            Dim m_tmpServerTypeItemLitItem As New ArrayList
            ' Three entries in a fixed order: ActiveDirectory, Ntlm, Nds.
            With m_tmpServerTypeItemLitItem
                ' （ActiveDirectory）"
                .Add(New CComboBoxListItem( _
                    "ActiveDirectory", _
                    Library.CResource.GetResource("ServerType_ActiveDirectory", "", "")))
                ' （Ntlm）"
                .Add(New CComboBoxListItem( _
                    "Ntlm", _
                    Library.CResource.GetResource("ServerType_Ntlm", "", "")))
                ' （Nds）"
                .Add(New CComboBoxListItem( _
                    "Nds", _
                    Library.CResource.GetResource("ServerType_Nds", "", "")))
            End With
            Return m_tmpServerTypeItemLitItem

        End Function

        ''' <summary>
        ''' システムのセキュリティーモードによる妥当性チェック処理
        ''' </summary>
        ''' <param name="objAuthSetting">設定(認証関連)インスタンス</param>
        ''' <param name="objSecurity">システムインスタンス</param>
        ''' <param name="strErrorResource">エラーリソース文字列</param>
        ''' <param name="objErrorItem">エラー項目列挙値</param>
        Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                                  ByVal objSecurity As DataObjectV401.Device.AdminSetting.Permanent.CSecurity, _
                                                  ByRef strErrorResource() As String, _
                                                  ByRef objErrorItem() As Fixed.AUTH_SETTING) As Boolean

            ' When the security level is not high, the arrays are left untouched and the result is
            ' True.
            If objSecurity.IsSerurityLevelHigh = False Then
                ' セキュリティー設定レベルが高設定でない場合は検証を行わないのでOK
                Return True
            End If

            ' Counts the errors found so far and is also the next free array index.
            Dim m_intErrorCount As Integer = 0

            ' セキュリティーエラー
            If objAuthSetting.CommonMode.IsNoAuthPrintOn = True Then
                ' ReDim Preserve sets the upper bound to the current count, so after each check
                ' the arrays hold exactly one slot per error found. A longer array passed in is
                ' cut down to that size on the first error, and Nothing is replaced by a new
                ' array.
                ReDim Preserve objErrorItem(m_intErrorCount)
                ReDim Preserve strErrorResource(m_intErrorCount)
                objErrorItem(m_intErrorCount) = Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(m_intErrorCount) = "Error_SecurityMode_BanNoAuthPrint"
                m_intErrorCount = m_intErrorCount + 1
            End If

            ' Example: with no-auth print off and both the user list and public user on, the
            ' arrays end with length 2, holding AuthMode_ListOn and then AuthMode_PublicUser, each
            ' with its matching key.
            If objAuthSetting.AuthMode.IsListOn = True Then
                ReDim Preserve objErrorItem(m_intErrorCount)
                ReDim Preserve strErrorResource(m_intErrorCount)
                objErrorItem(m_intErrorCount) = Fixed.AUTH_SETTING.AuthMode_ListOn
                strErrorResource(m_intErrorCount) = "Error_SecurityMode_BanUserListOn"
                m_intErrorCount = m_intErrorCount + 1
            End If

            If objAuthSetting.AuthMode.IsPublicUser = True Then
                ReDim Preserve objErrorItem(m_intErrorCount)
                ReDim Preserve strErrorResource(m_intErrorCount)
                objErrorItem(m_intErrorCount) = Fixed.AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(m_intErrorCount) = "Error_SecurityMode_BanPublicUser"
                m_intErrorCount = m_intErrorCount + 1
            End If

            ' Returns False if any check failed; the arrays then hold every failure, not just the
            ' first one.
            If m_intErrorCount > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

#End Region

#Region "コントロール値更新"

        ''' <summary>
        ''' SMB値を更新する
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting)
            ' Overwrites the domain on the passed object in place with the upper-case form
            ' returned by CStringUtil.ConvertToUpper.
            oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)

        End Sub
#End Region

#Region "サーバー設定"

        ''' <summary>
        ''' サーバー設定-編集の有無
        ''' </summary>
        Public Shared Function IsEditedServerSetting(ByVal objServerSetting As DataObjectV401.Device.UserAuth.Parameter.CServerSetting) As Boolean

            ' Or evaluates both operands, so both properties are always read; unlike
            ' CAuthServerSetting.IsEdited, DefaultServerModifyFlag is not included.
            Return objServerSetting.AuthenticationServerInfoList.IsEdited Or _
                   objServerSetting.FunctionLimit.IsModified

        End Function

        ''' <summary>
        ''' サーバー設定-エラー有無
        ''' </summary>
        Public Shared Function IsErrorServerSetting(ByVal objServerSetting As DataObjectV401.Device.UserAuth.Parameter.CServerSetting) As Boolean

            'ファンクション制限は判定の対象外とする
            Return objServerSetting.AuthenticationServerInfoList.IsError


        End Function
        ''' <summary>
        ''' Returns True as soon as one of CommonMode, AuthMode, TrackMode or UserAndTrack differs
        ''' from the original by Equals, checked in that order; how each part compares depends on
        ''' its own Equals.
        ''' </summary>
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                                    ByVal objOriginalAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            With objTargetAuthSetting
                If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                    Return True
                End If

                If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                    Return True
                End If

                If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                    Return True
                End If

                If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                    Return True
                End If

                ' 一般ユーザー
                If .AuthMode.IsPublicUser = True Then
                    If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                        Return True
                    End If
                End If

            End With

            ' Reached only when every compared part was equal.
            Return False

        End Function
#End Region
        ''' <summary>
        ''' 設定(認証関連)-認証モード（アカウントトラック）-色管理項目コンボボックスリストアイテム取得処理
        ''' </summary>
        Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList

            '色管理
            Dim m_tmpUserAndTrackColorManageItemList As New ArrayList
            ' Color comes first and Black second; the display text comes from resources.
            With m_tmpUserAndTrackColorManageItemList
                ' （カラー）"
                .Add(New CComboBoxListItem( _
                    "Color", _
                    Library.CResource.GetResource("ColorManageColor", "", "")))
                ' （ブラック）"
                .Add(New CComboBoxListItem( _
                    "Black", _
                    Library.CResource.GetResource("ColorManageBlack", "", "")))
            End With

            Return m_tmpUserAndTrackColorManageItemList

        End Function

    End Class

End Namespace
