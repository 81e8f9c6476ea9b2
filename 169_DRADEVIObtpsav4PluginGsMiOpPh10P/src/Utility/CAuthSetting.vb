' Static helpers for the user authentication setting: pass-through edited and error checks, a
' check for the simple authentication mode, combo lists, validation, a normalization step used on
' import, and change detection against an original copy. Validator runs the Define.Validater
' single-item check first and then SecurityValidator. SecurityValidator only applies when the
' security level is high, and it reports every forbidden option it finds as one error key and one
' item, held at matching indexes of two parallel arrays. DoChangeAuthSetting compares a target
' setting with the original section by section and stops at the first difference.
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace Utility
Public Class CAuthSetting

    ''' <summary>
    ''' この要素が編集中かかえす
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    Public Shared Function IsEdited(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsEdited
    End Function
    ''' <summary>
    ''' この要素がエラー中かかえす
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    Public Shared Function IsError(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsError
    End Function

    ''' <summary>
    ''' Simple Auth 設定=ユーザー認証／トラック認証かかえす
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As Boolean
        ' Only UserAuthAndTrack returns True; every other simple authentication mode falls through
        ' to False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' データ妥当性チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Validator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                     ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                     ByRef strErrorResource As String, _
                                     ByRef strSecurityErrorResourceList() As String, _
                                     ByRef objSecurityErrorItemList() As Define.Constant.Fixed.AUTH_SETTING _
                                    ) As Boolean
        ' If the single-item check fails, the method returns before the security check runs, so
        ' the two security arrays are left exactly as the caller passed them.
        strErrorResource = ""

        '単項目チェック
        If Not Define.Validater.Execute(objAuthSetting) Then
            strErrorResource = CValidateError.ToResource( _
                      Define.Validater.ErrorStatus, _
                      Define.Validater.ErrorFormatPatternValue _
                      )
            Return False
        End If

        '関連チェック
        'セキュリティ警告
        If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
            ' On a security failure, strErrorResource stays empty and the details are only in the
            ' two arrays, so the caller must read those arrays rather than the string.
            objAuthSetting.EditFlag = CEnumDefine.EEditFlag.OnError
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' リミットアクションのコンボBOX用のListを返す
    ''' </summary>
    ''' <returns>ArrayList</returns>
    ''' <remarks></remarks>
    Public Shared Function GetLimitActionItemList() As ArrayList
        Dim list As New ArrayList
        With list
            ' Each combo item pairs a fixed key string with text from CResource.
            .Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
            .Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
        End With
        Return list
    End Function

    ''' <summary>
    ''' 認証タイプのコンボBOX用のListを返す
    ''' </summary>
    ''' <returns>ArrayList</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthTypeItemList() As ArrayList
        Dim list As New ArrayList
        With list
            .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
            .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
        End With
        Return list
    End Function

    ''' <summary>
    ''' サーバータイプのコンボBOX用のListを返す
    ''' </summary>
    ''' <returns>ArrayList</returns>
    ''' <remarks></remarks>
    Public Shared Function GetServerTypeItemList() As ArrayList
        Dim list As New ArrayList
        With list
            ' Three server types are offered, each keyed by a fixed string with display text from
            ' CResource.
            .Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
            .Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
            .Add(New CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))
        End With
        Return list
    End Function
    ''' <summary>
    ''' セキュリティ設定時に認証動作がセキュリティ設定に悪影響を及ぼすかどうかチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SecurityValidator(ByVal objAuthSetting As Device.UserAuth.CAuthSetting, _
                                             ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                             ByRef strErrorResource() As String, _
                                             ByRef objErrorItem() As Define.Constant.Fixed.AUTH_SETTING _
                                            ) As Boolean
        ' At standard security this returns True without touching either array.
        If Not objSecurity.IsSerurityLevelHigh Then
            '起動時セキュリティ設定が標準セキュリティ設定の場合
            Return True
        End If

        ' intErrorCount is both the number of errors found and the next free index. Each hit grows
        ' both arrays by one so that objErrorItem(k) matches strErrorResource(k). For example,
        ' with list display and public user on but no-auth print off, the arrays have length 2:
        ' index 0 holds AuthMode_ListOn and index 1 holds AuthMode_PublicUser.
        Dim intErrorCount As Integer = 0

        With objAuthSetting
            If .CommonMode.IsNoAuthPrintOn Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanNoAuthPrint"
                intErrorCount += 1
            End If

            If .AuthMode.IsListOn Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanUserListOn"
                intErrorCount += 1
            End If

            If .AuthMode.IsPublicUser Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanPublicUser"
                intErrorCount += 1
            End If

        End With

        ' A single forbidden option is enough to fail. If none is found, the arrays keep whatever
        ' the caller passed in.
        If intErrorCount > 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' インポート時に、サーバーセッティングを更新する必要がある場合に更新する
    ''' </summary>
    ''' <param name="oAuthSetting"></param>
    ''' <remarks></remarks>
    Public Shared Sub UpdateSmbData(ByVal oAuthSetting As Device.UserAuth.CAuthSetting)
        ' The NTLM domain of the imported data is stored in upper case.
        oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain) '[bug_11467]値を大文字に変換
    End Sub

    Public Shared Function IsEditedServerSetting(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting) As Boolean
        ' Or, unlike OrElse, always evaluates both operands. DefaultServerModifyFlag is not part
        ' of this check.
        Return objServerSetting.AuthenticationServerInfoList.IsEdited Or _
               objServerSetting.FunctionLimit.IsModified
    End Function

    Public Shared Function IsErrorServerSetting(ByVal objServerSetting As Device.UserAuth.Parameter.CServerSetting) As Boolean
        ' Only errors in the server list count here; errors in FunctionLimit are not considered.
        Return objServerSetting.AuthenticationServerInfoList.IsError
    End Function

    Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As Device.UserAuth.CAuthSetting,
                          ByVal objOriginalAuthSetting As Device.UserAuth.CAuthSetting) As Boolean
        With objTargetAuthSetting
            ' Each section is compared with its own Equals, and the method returns True at the
            ' first section that differs.
            If .CommonMode.Equals(objOriginalAuthSetting.CommonMode) = False Then Return True
            If .AuthMode.Equals(objOriginalAuthSetting.AuthMode) = False Then Return True
            If .TrackMode.Equals(objOriginalAuthSetting.TrackMode) = False Then Return True
            ' PublicUserSetting is compared only when the target has public user turned on, so
            ' changes made to it while public user is off do not count as a change.
            If .AuthMode.IsPublicUser AndAlso .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) = False Then Return True
        End With
        Return False
    End Function
End Class
End Namespace
