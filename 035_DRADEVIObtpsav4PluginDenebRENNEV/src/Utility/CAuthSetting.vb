' Static helpers around the user-authentication settings object: predicates that ask it whether
' sections were edited or hold errors, a two-stage validator, change detection between two
' settings, in-place normalization before display or apply, and builders for combo-box item lists
' whose labels come from CResource. Validator runs field validation through Validater first and
' only then SecurityValidator, so a field error hides any security-level rejection. The list
' builders return new ArrayLists of CComboBoxListItem; in each item the first argument is the
' stored value and the second the localized label. UpdateSmbData and UpdateAuthSettingForHdd
' change the objects they are given rather than returning copies. Nothing here keeps state between
' calls except what Validater exposes after Execute.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace Utility
''' <summary>
''' Shares its name with UserAuth.CAuthSetting, which is why every parameter of that type is written
''' with the UserAuth qualifier.
''' </summary>
Public Class CAuthSetting

#Region " Apply vs YellowOutput for base "
    ''' <summary>
    ''' Each method in this region forwards to the matching Edited or Error query on the settings
    ''' object and adds no logic of its own.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsEdited()
    End Function

    Public Shared Function IsError(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsError()
    End Function

    ''' <summary>
    ''' Despite the parameter name, this takes the whole auth setting and asks it only about the
    ''' server-detail part.
    ''' </summary>
    Public Shared Function IsDetailEdited(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDetailEdited()
    End Function

    Public Shared Function IsDetailError(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDetailError()
    End Function

    Public Shared Function IsDownEdited(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDownEdited()
    End Function

    Public Shared Function IsDownError(ByVal objServerSetting As UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDownError()
    End Function

    Public Shared Function IsExtensionServerError(ByVal objAuthMode As UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsExtensionServerError()
    End Function

    Public Shared Function IsExtensionServerEdited(ByVal objAuthMode As UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsExtensionServerEdited()
    End Function

    Public Shared Function IsJobExecutionError(ByVal objAuthMode As UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsJobExecutionError()
    End Function

    Public Shared Function IsJobExecutionEdited(ByVal objAuthMode As UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsJobExecutionEdited()
    End Function

#End Region

#Region " NoYellowOutput "
    Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As UserAuth.CAuthSetting) As Boolean

        ' Only UserAuthAndTrack returns True. Every other mode, including ones added later, returns
        ' False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Only the exact AuthType string DeviceAndExtServer returns True; any other value, including
    ''' Nothing, falls to Case Else and returns False.
    ''' </summary>
    Public Shared Function IsDevAndExtServer(ByVal objAuthSetting As CAuthMode) As Boolean

        Select Case objAuthSetting.AuthType
            Case "DeviceAndExtServer"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' On success every output is left as set here or untouched. On a field error only
    ''' strErrorResource is filled. On a security rejection the two ByRef lists are filled and
    ''' EditFlag is set. The security lists are not cleared here, so a caller reusing arrays sees
    ''' old contents whenever the security check is skipped or passes.
    ''' </summary>
    Public Shared Function Validator(ByVal objAuthSetting As UserAuth.CAuthSetting, _
                                      ByVal objSecurity As AdminSetting.Permanent.CSecurity, _
                                      ByRef strErrorResource As String, _
                                      ByRef strSecurityErrorResourceList() As String, _
                                      ByRef objSecurityErrorItemList() As AUTH_SETTING, _
                                      ByVal objSupportFunction As AdminSetting.DetailInfo.CSupportFunction) As Boolean
        'エラーリソースの初期化
        strErrorResource = ""

        'Validationで中断する場合
        If Not Validater.Execute(objAuthSetting, objSupportFunction.IsAllowIPFilterSetting) Then
            ' Validater exposes the outcome of the last Execute through ErrorStatus and
            ' ErrorFormatPatternValue, so these must be read straight after the Execute call
            ' above, before any other validation runs.
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If

        'Validation以外で中断する場合
        If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
            ' A security-level rejection leaves strErrorResource empty and reports through the two
            ' lists and the OnError flag instead.
            objAuthSetting.EditFlag = CEnumDefine.EEditFlag.OnError
            Return False
        End If

        Return True
    End Function

    '20090825 FW '認証方式追加 RENNEVO->FW start
    ''' <summary>
    ''' True/False/BlackOnlyの選択肢を返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFunctionTrueFalseBlackItemList() As ArrayList

        ' Display order is True, BlackOnly, False. The stored values are the literal strings True
        ' and False from Boolean.TrueString and FalseString, plus BlackOnly.
        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem(System.Boolean.TrueString, CResource.GetResource("CommonFuncTFBCombo_True", "", "")))
        objList.Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("CommonFuncTFBCombo_BlackOnly", "", "")))
        objList.Add(New CComboBoxListItem(System.Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False", "", "")))
        Return objList

    End Function
    '20090825 FW '認証方式追加 RENNEVO->FW end

    ''' <summary>
    ''' 制限到達時動作のリストを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLimitActionItemList() As ArrayList

        Dim objList As New ArrayList
        ' The first argument is the value written back to the setting and must match what the
        ' device data expects; the resource key only controls the shown label.
        objList.Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing", "", "")))
        objList.Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing", "", "")))
        objList.Add(New CComboBoxListItem("Delete", CResource.GetResource("LimitAction_Delete", "", "")))
        Return objList

    End Function

    '20090716 FW
    ''' <summary>
    ''' ジョブ許可残量数０のリストを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetJobExecutionBalanceZeroList() As ArrayList

        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem("AllJobRestrict", CResource.GetResource("NoBalanceJobExecution_AllJobRestrict", "", "")))
        objList.Add(New CComboBoxListItem("FreeJobPermit", CResource.GetResource("NoBalanceJobExecution_FreeJobPermit", "", "")))
        Return objList

    End Function

    ''' <summary>
    ''' When the mode is DeviceAndExtServer the list holds only that one item, so the combo cannot
    ''' switch away from it. Otherwise three choices are offered and DeviceAndExtServer is not among
    ''' them.
    ''' </summary>
    Public Shared Function GetAuthTypeItemList(ByVal objAuthSetting As CAuthMode) As ArrayList

        Dim lstTypeAuth As New ArrayList

        With lstTypeAuth
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    .Add(New CComboBoxListItem("DeviceAndExtServer", CResource.GetResource("AuthType_DeviceAndExtServer", "", "")))
                Case Else
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
                    .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server", "", "")))
                    .Add(New CComboBoxListItem("DeviceAndServer", CResource.GetResource("AuthType_DeviceAndServer", "", "")))
            End Select
        End With

        Return lstTypeAuth
    End Function

    Public Shared Function GetServerTypeItemList() As ArrayList

        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory", "", "")))
        objList.Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm", "", "")))
        Return objList
    End Function

    ''' <summary>
    ''' Checks run only when security is high; at any other level the method returns True and leaves
    ''' both arrays untouched. Each banned feature that is on grows both ByRef arrays by one with
    ''' ReDim Preserve and writes a parallel pair at the same index. For example, list
    ''' authentication and public user both on give arrays of length 2, with ListOn and its resource
    ''' at index 0 and PublicUser at index 1. A passed-in array longer than the hits is cut down to
    ''' the hit count.
    ''' </summary>
    Public Shared Function SecurityValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByRef strErrorResource() As String, ByRef objErrorItem() As AUTH_SETTING) As Boolean
        Dim intErrCnt As Integer = 0
        If objSecurity.IsSerurityLevelHigh() Then
            'セキュリティーモードが高を選択している場合
            'セキュリティーモードでBlockされている項目をチェックする

            '共通設定
            If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
                ReDim Preserve objErrorItem(intErrCnt)
                ReDim Preserve strErrorResource(intErrCnt)
                objErrorItem(intErrCnt) = AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(intErrCnt) = "Error_SecurityMode_BanNoAuthPrint"
                intErrCnt += 1
            End If
            ''20090902 FW 高セキュリティー対応
            '認証設定
            ' BD-88
            'リスト認証
            If objAuthSetting.AuthMode.IsListOn Then
                ReDim Preserve objErrorItem(intErrCnt)
                ReDim Preserve strErrorResource(intErrCnt)
                objErrorItem(intErrCnt) = AUTH_SETTING.AuthMode_ListOn
                strErrorResource(intErrCnt) = "Error_SecurityMode_BanUserListOn"
                intErrCnt += 1
            End If
            '公共ユーザ
            If objAuthSetting.AuthMode.IsPublicUser Then
                ReDim Preserve objErrorItem(intErrCnt)
                ReDim Preserve strErrorResource(intErrCnt)
                objErrorItem(intErrCnt) = AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(intErrCnt) = "Error_SecurityMode_BanPublicUser"
                intErrCnt += 1
            End If
            ' CPCL-41
            '認証＆印刷設定のチェック
            If objAuthSetting.PrintEasyAuthentication.IsEnable Then
                ReDim Preserve objErrorItem(intErrCnt)
                ReDim Preserve strErrorResource(intErrCnt)
                objErrorItem(intErrCnt) = AUTH_SETTING.AuthMode_PrintEasyAuthenticationEnable
                strErrorResource(intErrCnt) = "Error_SecurityMode_BanPrintEasyAuthentication"
                intErrCnt += 1
            End If
            ' False only when at least one banned item was recorded; high security with nothing
            ' banned still returns True.
            If intErrCnt > 0 Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rewrites NtlmDomain on the passed object in place; nothing is returned.
    ''' </summary>
    Public Shared Sub UpdateSmbData(ByVal oAuthSetting As UserAuth.CAuthSetting)
        ' smbファイル
        oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
    End Sub
#End Region

#Region " Input vs YellowOutput for View "
    Public Shared Function IsEditedServerSetting(ByVal objServerSetting As CServerSetting) As Boolean
        ' Uses Or, not OrElse, so both IsEdited and IsModified are evaluated every time; either
        ' one being true marks the server setting edited.
        Return (objServerSetting.AuthenticationServerInfoList.IsEdited Or _
                objServerSetting.FunctionLimit.IsModified)
    End Function

    Public Shared Function IsErrorServerSetting(ByVal objServerSetting As CServerSetting) As Boolean
        Return objServerSetting.AuthenticationServerInfoList.IsError
    End Function

    ''' <summary>
    ''' Compares section by section through each section's Equals and returns True at the first
    ''' difference, so later sections are not examined once one differs. PublicUserSetting only
    ''' counts when the target has public user on, so its differences are ignored otherwise. For
    ''' PrintEasyAuthentication only the IsEnable flag is compared.
    ''' </summary>
    Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As UserAuth.CAuthSetting, _
                                                 ByVal objOriginalAuthSetting As UserAuth.CAuthSetting) As Boolean

        With objTargetAuthSetting
            ' (1) 各種一般設定が変わったかどうか'
            If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                Return True
            End If
            ' (2) 認証方式が変わったかどうか
            If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                Return True
            End If
            ' (3) 集計方式が変わったかどうか
            If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                Return True
            End If
            ' (4)ユーザー・集計設定が変わったかどうか
            If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                Return True
            End If
            ' (5)カウンタリセット方式の変更判定
            If Not .AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) Then
                Return True
            End If
            ' (6)公共ユーザーの場合、PublicUserSettingが変わったかどうか
            If .AuthMode.IsPublicUser AndAlso Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                Return True
            End If
            '20090905 FW 認証＆印刷設定が変わったかどうか
            If Not .PrintEasyAuthentication.IsEnable.Equals(objOriginalAuthSetting.PrintEasyAuthentication.IsEnable) Then
                Return True
            End If

        End With
        Return False
    End Function
#End Region

#Region " Input vs ApplyCombo "
    Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList

        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem("Color", CResource.GetResource("ColorManageColor", "", "")))
        objList.Add(New CComboBoxListItem("Black", CResource.GetResource("ColorManageBlack", "", "")))
        Return objList
    End Function

    'HDDがない場合に表示、ApplyするAuth値を変換する
    Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As CAuthentication, ByVal bHddInstalled As Boolean)

        ' With an HDD present the setting is shown and applied unchanged.
        If bHddInstalled Then
            Exit Sub
        End If

        Dim targetauthsettingdata As UserAuth.CAuthSetting = objAuthentication.AuthSetting

        '数字変換チェック
        Try
            ' The parse serves only as a numeric check. A non-numeric, empty or Nothing
            ' AssignedAuthUser throws, and the method then leaves without changing anything,
            ' including the mode-based overrides at the end.
            Dim intParam As Integer = Integer.Parse(targetauthsettingdata.AuthMode.AssignedAuthUser)
        Catch ex As Exception
            Exit Sub
        End Try

        Dim targetNo As Integer
        Dim maxValue As Integer
        Dim tmpValue As Integer
        If targetauthsettingdata.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then

            'AssignedAuthUser値を1/10の整数に変換
            targetNo = Convert.ToInt32((Integer.Parse(targetauthsettingdata.AuthMode.AssignedAuthUser) / 10) + 0.05)
            ' The added 0.05 makes halves round up under Convert.ToInt32. For example 455 gives
            ' 45.5 + 0.05 = 45.55, which becomes 46; 444 gives 44.45, which becomes 44; 45 gives
            ' 4.55, which becomes 5.
            targetauthsettingdata.AuthMode.AssignedAuthUser = targetNo.ToString()

            ' MaxEntry is compared as a string, so only the exact texts 100 and 50 take these
            ' branches. In both, the endpoints are pulled inward so the result stays between 1 and
            ' MaxEntry minus 1.
            If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
                ' 100人の場合

                ' 0を1に,100を99に変換
                If "0".Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = "1"
                ElseIf "100".Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = "99"
                End If
            ElseIf objAuthentication.AuthCapability.MaxEntry.Equals("50") Then
                ' 50人の場合

                ' 0を1に,50を49に変換
                If "0".Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = "1"
                ElseIf "50".Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = "49"
                End If
            Else
                ' 100人,50人以外の場合

                '取得結果表示用値へ
                maxValue = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
                ' Neither MaxEntry parse is guarded. A non-numeric MaxEntry reaching this branch
                ' throws out of the method, with AssignedAuthUser already overwritten by targetNo
                ' above.
                tmpValue = Integer.Parse(targetauthsettingdata.AuthMode.AssignedAuthUser)

                ' Scales the tenth value to the device's capacity, and CInt rounds halves to even.
                ' For example MaxEntry 20 and 45 give 9.0, so 9. MaxEntry 30 and 25 give 7.5, so
                ' 8, while 15 gives 4.5, so 4.
                targetauthsettingdata.AuthMode.AssignedAuthUser = CStr(CInt(maxValue / 100 * tmpValue))

                ' The same clamping as for 100 and 50: 0 becomes 1, and a value equal to the
                ' MaxEntry text becomes MaxEntry minus 1. For example MaxEntry 20 and a scaled 20
                ' end up as 19.
                If "0".Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = "1"
                ElseIf objAuthentication.AuthCapability.MaxEntry.Equals(targetauthsettingdata.AuthMode.AssignedAuthUser) Then
                    targetauthsettingdata.AuthMode.AssignedAuthUser = CStr(Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1)
                End If

            End If
        End If
        ' This runs after the UserAuthAndTrack conversion for every mode. UserAuth (users only) takes the
        ' full MaxEntry, the two track-only modes take 0, and any other mode keeps its value. It is skipped when
        ' AssignedAuthUser is not numeric, because the parse check has already left the method.
        Select Case targetauthsettingdata.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                targetauthsettingdata.AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                 UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                targetauthsettingdata.AuthMode.AssignedAuthUser = "0"
        End Select

    End Sub

    Public Shared Function GetPublicUserJobList() As ArrayList

        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem("Print", CResource.GetResource("PublicUserJob_Print", "", "")))
        objList.Add(New CComboBoxListItem("Store", CResource.GetResource("PublicUserJob_Store", "", "")))
        Return objList
    End Function

    Public Shared Function GetAuthAndPrintActionList() As ArrayList

        Dim objList As New ArrayList
        objList.Add(New CComboBoxListItem("All", CResource.GetResource("AuthAndPrintAction_All", "", "")))
        objList.Add(New CComboBoxListItem("Single", CResource.GetResource("AuthAndPrintAction_Single", "", "")))
        Return objList
    End Function

    'User Limit Function対応
    Public Shared Function GetAuthDefaultActionList(ByVal _PrintAndForceToBasicDisplayEnable As Boolean) As ArrayList

        Dim objList As New ArrayList
        ' Both options are always offered, in this order; the third appears only when the flag is
        ' on.
        objList.Add(New CComboBoxListItem("PrintAndMainDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay", "", "")))
        objList.Add(New CComboBoxListItem("MainDisplay", CResource.GetResource("AuthAndPrintAction_MainDisplay", "", "")))
        'ユーザーの制限機能を設定するがONのときのみ表示
        If _PrintAndForceToBasicDisplayEnable Then
            objList.Add(New CComboBoxListItem("PrintAndForceToBasicDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndForceToBasicDisplay", "", "")))
        End If
        Return objList
    End Function


    Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList

        Dim objList As New ArrayList
        If blnMultiEdit Then
            ' For multi-edit an extra blank first item is added, so the On, FaxOnly and Off items
            ' each sit one index later than in the single-edit list.
            objList.Add(New CComboBoxListItem("", ""))
        End If
        ' The stored values On and Off are labelled with the Permission and Prohibition resources
        ' rather than resources named after the values.
        objList.Add(New CComboBoxListItem("On", CResource.GetResource("Permission", "", "")))
        objList.Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly", "", "")))
        objList.Add(New CComboBoxListItem("Off", CResource.GetResource("Prohibition", "", "")))
        Return objList
    End Function

    ''' <summary>
    ''' The default-type choices follow the mode. DeviceAndExtServer offers Device and
    ''' ExtentionServer, spelled as stored; any other mode offers Device and Server.
    ''' </summary>
    Public Shared Function GetDefaultAuthTypeItemList(ByVal objAuthSetting As CAuthMode) As ArrayList

        Dim lstTypeAuth As New ArrayList

        With lstTypeAuth
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
                    .Add(New CComboBoxListItem("ExtentionServer", CResource.GetResource("DefaultAuthType_ExtentionServer", "", "")))
                Case Else
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
                    .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server", "", "")))
            End Select
        End With

        Return lstTypeAuth
    End Function

    Public Shared Function GetConnectTypeItemList() As ArrayList

        Dim objList As New ArrayList
        ' The stored values are the strings True and False from Boolean, plus UserSelect as a
        ' third state.
        objList.Add(New CComboBoxListItem(System.Boolean.TrueString, CResource.GetResource("ConnectEnabled", "", "")))
        objList.Add(New CComboBoxListItem(System.Boolean.FalseString, CResource.GetResource("ConnectDisabled", "", "")))
        objList.Add(New CComboBoxListItem("UserSelect", CResource.GetResource("ConnectUserSelect", "", "")))
        Return objList

    End Function

    Public Shared Function GetSelectLimitFunctionLoginItemList() As ArrayList

        Dim objList As New ArrayList
        ' Off is listed first, so a combo that selects by index lands on the NotDemand label.
        objList.Add(New CComboBoxListItem("Off", CResource.GetResource("NotDemand", "", "")))
        objList.Add(New CComboBoxListItem("On", CResource.GetResource("Demand", "", "")))
        Return objList

    End Function


    Public Shared Function GetFunctionPermissionItemList() As ArrayList

        '20090825 FW '認証方式追加 RENNEVO->FW start
        Dim objList As New ArrayList
        ' The False label reuses the CommonFuncTFBCombo_False resource from the three-way list, so
        ' both lists show the same text for False.
        objList.Add(New CComboBoxListItem(System.Boolean.TrueString, CResource.GetResource("Permission", "", "")))
        objList.Add(New CComboBoxListItem(System.Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False", "", "")))
        Return objList
        '20090825 FW '認証方式追加 RENNEVO->FW end

    End Function
#End Region

End Class
End Namespace
