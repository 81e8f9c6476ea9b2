' Shared helpers for a user-authentication settings screen, all working on objects the caller
' passes in and keeping no state of their own. The status checks hand edited and error flags
' straight through from the auth-setting data object. The list builders return ArrayLists of
' combo-box items, each pairing a stored value with a label looked up through Library.CResource.
' Validator runs the general Define.Validater check first and only then the security-mode check in
' SecurityValidator. DoChangeAuthSetting compares a setting with its original, and
' UpdateAuthSettingForHdd rescales the assigned user count when no hard disk is present.
Option Explicit On

Namespace Utility
    ''' <summary>
    ''' Holds only Shared members, so it is never instantiated; every method reads or changes just
    ''' the objects passed to it.
    ''' </summary>
    Public Class CAuthSetting

        '-----------------------------------------------------------------------
        ' 機能：コントロール更新済みチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Returns the data object's own overall edited flag unchanged, so the rule for what
            ' counts as edited lives in that object.
            Return objAuthSetting.IsEdited

        End Function

        '-----------------------------------------------------------------------
        ' 機能：コントロールエラーチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsError(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Returns the data object's overall error flag unchanged; this class adds no extra
            ' checks of its own.
            Return objAuthSetting.IsError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：More(詳細)ボタンコントロール更新済みチェック
        ' 備考：サーバーの値がコントロール更新されている場合にチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsDetailEdited(ByVal objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Reads the server detail-area edited flag from the object passed in, which here is
            ' the whole auth setting rather than a server-setting part.
            Return objServerSetting.IsServerDetailEdited

        End Function

        '-----------------------------------------------------------------------
        ' 機能：More(詳細)ボタンコントロールエラーチェック
        ' 備考：サーバーの値がエラーの場合にチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsDetailError(ByVal objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Reads the server detail-area error flag straight from the passed auth setting.
            Return objServerSetting.IsServerDetailError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：詳細ボタンを表示されているコントロール更新済みチェック
        ' 備考：サーバーの値がコントロール更新されている場合にチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsDownEdited(ByVal objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Reads the edited flag for the server controls shown below the detail button, again
            ' straight from the auth setting.
            Return objServerSetting.IsServerDownEdited

        End Function

        '-----------------------------------------------------------------------
        ' 機能：詳細ボタンを表示されているコントロールエラーチェック
        ' 備考：サーバーの値がエラーの場合にチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsDownError(ByVal objServerSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Reads the error flag for the server controls shown below the detail button, with no
            ' further logic here.
            Return objServerSetting.IsServerDownError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：拡張認証サーバーコントロールエラーチェック
        ' 備考：TypeがDeviceAndExtServer以外でコントロールエラーの場合にTrue返す
        '-----------------------------------------------------------------------
        Public Shared Function IsExtensionServerError(ByVal objAuthMode As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Forwards to the extension-server error flag; any check on the authentication type is
            ' left to the data object.
            Return objAuthMode.IsExtensionServerError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：拡張認証サーバーコントロール更新済みチェック
        ' 備考：TypeがDeviceAndExtServer以外でコントロール更新があればTrue返す
        '-----------------------------------------------------------------------
        Public Shared Function IsExtensionServerEdited(ByVal objAuthMode As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Forwards to the extension-server edited flag in the same way as the error check
            ' above.
            Return objAuthMode.IsExtensionServerEdited

        End Function

        '-----------------------------------------------------------------------
        ' 機能：拡張認証サーバーコントロールエラーチェック
        ' 備考：参加ジョブ実行コントロールエラーチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsJobExecutionError(ByVal objAuthMode As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Forwards to the job-execution error flag of the auth setting.
            Return objAuthMode.IsJobExecutionError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：拡張認証サーバーコントロール更新済みチェック
        ' 備考：参加ジョブ実行コントロール更新済みチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsJobExecutionEdited(ByVal objAuthMode As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Forwards to the job-execution edited flag of the auth setting.
            Return objAuthMode.IsJobExecutionEdited

        End Function

        '-----------------------------------------------------------------------
        ' 機能：stringのSimpleAuthenticateModeがAuthAndTrackならTrue返す
        '-----------------------------------------------------------------------
        Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Compares the enum value returned by SimpleAuthenticateMode, not a string; every
            ' other mode falls through to False.
            If objAuthSetting.SimpleAuthenticateMode() = DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If

            Return False
        End Function


        '-----------------------------------------------------------------------
        ' 機能：stringのtypeがDeviceAndExtServerならTrue返す
        '-----------------------------------------------------------------------
        Public Shared Function IsDevAndExtServer(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' Only the literal type "DeviceAndExtServer" gives True; any other type value goes to
            ' Case Else and gives False.
            Select Case objAuthSetting.AuthType()
                Case "DeviceAndExtServer"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証設定入力したデータをバリデート
        ' 戻り：ErrorResourceリスト
        ' 備考：バリデートエラー時パラメーター返す
        '-----------------------------------------------------------------------
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As DataObjectV67.Device.AdminSetting.Permanent.CSecurity, _
                                       ByRef strErrorResource As String, _
                                       ByRef strSecurityErrorResourceList() As String, _
                                       ByRef objSecurityErrorItemList() As Define.Constant.Fixed.AUTH_SETTING, _
                                       ByVal objSupportFunction As DataObjectV67.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean


            ' Clears the single error resource first, so a caller that gets False with an empty
            ' string knows the failure came from the security check, not the general validator.
            strErrorResource = ""

            ' The IP-filter support flag from the device's support functions is passed on, so the
            ' general validator can take that capability into account.
            If Define.Validater.Execute(objAuthSetting, objSupportFunction.IsAllowIPFilterSetting) = False Then
                ' ErrorStatus and ErrorFormatPatternValue are read from Define.Validater right
                ' after Execute fails, so the message reflects that run; the security check is
                ' skipped in this case and its arrays are left untouched.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            ' Runs only after the general validation passes, and fills the two parallel arrays
            ' with every banned setting it finds.
            If SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) = False Then
                ' On a security failure the setting is marked Modified, so the offending values
                ' still count as edited when the screen checks for changes.
                objAuthSetting.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return False
            End If

            Return True
        End Function
        '-----------------------------------------------------------------------
        ' 機能：TrueFalseBLACKコンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetFunctionTrueFalseBlackItemList() As ArrayList
            ' Items are added in display order, each with a stored value and a label looked up
            ' from resources.
            Dim objGroupListItem As New ArrayList


            ' Boolean.TrueString and Boolean.FalseString store "True" and "False", with
            ' "BlackOnly" placed between them as a third choice.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("CommonFuncTFBCombo_True", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("BlackOnly", Library.CResource.GetResource("CommonFuncTFBCombo_BlackOnly", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("CommonFuncTFBCombo_False", "", "")))


            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：LimitActionコンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetLimitActionItemList() As ArrayList
            Dim objGroupListItem As New ArrayList

            ' Stored values are "Passing", "NoPassing" and "Delete", in that order.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Passing", Library.CResource.GetResource("LimitAction_Passing", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NoPassing", Library.CResource.GetResource("LimitAction_NoPassing", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Delete", Library.CResource.GetResource("LimitAction_Delete", "", "")))

            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：ジョブコントロールコンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetJobExecutionBalanceZeroList() As ArrayList
            Dim objGroupListItem As New ArrayList

            ' Two choices only: "AllJobRestrict" and "FreeJobPermit".
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("AllJobRestrict", Library.CResource.GetResource("NoBalanceJobExecution_AllJobRestrict", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("FreeJobPermit", Library.CResource.GetResource("NoBalanceJobExecution_FreeJobPermit", "", "")))

            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証タイプコンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetAuthTypeItemList(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.Parameter.CAuthMode) As ArrayList
            ' The choices depend on the current type, so the combo never offers a switch between
            ' "DeviceAndExtServer" and the other types.
            Dim objGroupListItem As New ArrayList


            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    ' When the type is already "DeviceAndExtServer", that value is the only entry,
                    ' so the user cannot change the type here.
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("DeviceAndExtServer", Library.CResource.GetResource("AuthType_DeviceAndExtServer", "", "")))
                Case Else
                    ' For any other type the user can pick among "Device", "Server" and
                    ' "DeviceAndServer", but never "DeviceAndExtServer".
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Server", Library.CResource.GetResource("AuthType_Server", "", "")))
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("DeviceAndServer", Library.CResource.GetResource("AuthType_DeviceAndServer", "", "")))
            End Select

            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：主サーバー種別コンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetServerTypeItemList() As ArrayList
            Dim objGroupListItem As New ArrayList

            ' Fixed list with stored values "ActiveDirectory" and "Ntlm".
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("ActiveDirectory", Library.CResource.GetResource("ServerType_ActiveDirectory", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ntlm", Library.CResource.GetResource("ServerType_Ntlm", "", "")))

            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：セキュリティーモード判定
        ' 戻り：ErrorResourceリスト
        ' 備考：セキュリティーモードがHigh時バリデートエラー返す
        '-----------------------------------------------------------------------
        Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
                                           ByVal objSecurity As DataObjectV67.Device.AdminSetting.Permanent.CSecurity, _
                                           ByRef strErrorResource() As String, _
                                           ByRef objErrorItem() As Define.Constant.Fixed.AUTH_SETTING) As Boolean
            ' Counts the violations found so far; it is also the next free index in both output
            ' arrays.
            Dim intErrorCount As Integer

            ' Outside high security level nothing is checked and the arrays are returned exactly
            ' as the caller passed them in.
            If (objSecurity.IsSerurityLevelHigh() = False) Then
                Return True
            End If

            ' Each of the four checks below follows the same pattern: grow both arrays by one with
            ' ReDim Preserve, then write the item and its resource name at the same index, so
            ' entry i of each array describes the same violation.
            intErrorCount = 0
            If (objAuthSetting.CommonMode.IsNoAuthPrintOn = True) Then
                ' ReDim Preserve to index 0 resizes to one element, which drops any extra elements
                ' the caller's array already had. For example, no-auth printing and public user
                ' both on gives two-element arrays holding CommonMode_NoAuthPrintOn and
                ' AuthMode_PublicUser.
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanNoAuthPrint"
                intErrorCount = intErrorCount + 1
            End If

            ' Having the user list switched on counts as a security violation.
            If (objAuthSetting.AuthMode.IsListOn = True) Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanUserListOn"
                intErrorCount = intErrorCount + 1
            End If

            ' Having a public user enabled counts as a security violation.
            If (objAuthSetting.AuthMode.IsPublicUser = True) Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanPublicUser"
                intErrorCount = intErrorCount + 1
            End If
            'PrintEasyAuthentication
            If (objAuthSetting.PrintEasyAuthentication.IsEnable = True) Then
                ReDim Preserve objErrorItem(intErrorCount)
                ReDim Preserve strErrorResource(intErrorCount)
                objErrorItem(intErrorCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PrintEasyAuthenticationEnable
                strErrorResource(intErrorCount) = "Error_SecurityMode_BanPrintEasyAuthentication"
                intErrorCount = intErrorCount + 1
            End If
            ' False whenever at least one banned setting was recorded; with high security and
            ' nothing on, the arrays stay as passed in and the result is True.
            If (intErrorCount > 0) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Normalizes the NTLM domain by writing back the result of CStringUtil.ConvertToUpper,
        ''' changing the passed object in place.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting)
            With oAuthSetting
                .AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(.AuthMode.ServerSetting.NtlmDomain)
            End With
        End Sub

        '-----------------------------------------------------------------------
        ' 機能：サーバー設定テーブルコントロール更新済みチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsEditedServerSetting(ByVal objServerSetting As DataObjectV67.Device.UserAuth.Parameter.CServerSetting) As Boolean
            ' Uses Or rather than OrElse, so both flags are always evaluated; a change in either
            ' the server info list or the function limits counts as edited.
            Return objServerSetting.AuthenticationServerInfoList.IsEdited _
                 Or objServerSetting.FunctionLimit.IsModified
        End Function

        '-----------------------------------------------------------------------
        ' 機能：サーバー設定テーブルコントロールエラーチェック
        '-----------------------------------------------------------------------
        Public Shared Function IsErrorServerSetting(ByVal objServerSetting As DataObjectV67.Device.UserAuth.Parameter.CServerSetting) As Boolean

            ' Only the server info list is checked for errors; the function-limit part is not
            ' included in this check.
            Return objServerSetting.AuthenticationServerInfoList.IsError

        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証設定が変更されているかを確認(LIB415から移植)
        '-----------------------------------------------------------------------
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, _
                                                   ByVal objOriginalAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean

            ' Sections are compared in a fixed order and the first unequal one returns True; the
            ' result depends on how each section's Equals is implemented.
            With objTargetAuthSetting
                If (.CommonMode.Equals(objOriginalAuthSetting.CommonMode) = False) Then
                    Return True
                End If
                If (.AuthMode.Equals(objOriginalAuthSetting.AuthMode) = False) Then
                    Return True
                End If
                If (.TrackMode.Equals(objOriginalAuthSetting.TrackMode) = False) Then
                    Return True
                End If
                If (.UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) = False) Then
                    Return True
                End If
                If (.AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) = False) Then
                    Return True
                End If
                ' 公用ユーザー設定
                If (.AuthMode.IsPublicUser = True) Then
                    If (.PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) = False) Then
                        Return True
                    End If
                End If
                'PrintEasyAuthentication
                If (.PrintEasyAuthentication.IsEnable.Equals(objOriginalAuthSetting.PrintEasyAuthentication.IsEnable) = False) Then
                    Return True
                End If
            End With

            ' Reached only when every compared section matched.
            Return False
        End Function

        '-----------------------------------------------------------------------
        ' 機能：Color管理のComboBoxList取得
        '-----------------------------------------------------------------------
        Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList

            ' Two choices for color management, with stored values "Color" and "Black".
            Dim objList As New ArrayList
            ' @Color 管理  ﾕ ｰ ｻ   ﾞ"Color" & ﾄ ﾗ ｯ   ｸ'    ﾞ"Black" 
            ' ![D] v3.3シ リｰ  ｺ の 追加項目による 対応 START
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Color", Library.CResource.GetResource("ColorManageColor", "", "")))
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Black", Library.CResource.GetResource("ColorManageBlack", "", "")))
            ' ![D] v3.3シ リｰ  ｺ の 追加項目による 対応 END


            Return objList

        End Function

        '-----------------------------------------------------------------------
        ' 機能：HDD搭載されていない場合をチェック、最大登録ID数を修正する
        '-----------------------------------------------------------------------
        Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CAuthentication, ByVal bHddInstalled As Boolean)

            ' With a hard disk present the setting is left exactly as it is.
            If bHddInstalled Then
                Return
            End If

            Dim oAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting = objAuthentication.AuthSetting
            Dim iCurrentValue As Integer
            ' This parse only checks that the assigned user count is an integer; if it is not, the
            ' method returns before the mode-based reset below can run.
            Try
                iCurrentValue = Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser)
            Catch ex As Exception
                Return
            End Try
            If oAuthSetting.SimpleAuthenticateMode = DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                ' VB's / gives a Double, and Convert.ToInt32 rounds half to even. For example,
                ' "1000" gives 100.05 and becomes "100", "15" gives 1.55 and becomes "2", and "4"
                ' gives 0.45 and becomes "0".
                oAuthSetting.AuthMode.AssignedAuthUser = Convert.ToInt32((Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser) / 10) + 0.05).ToString

                ' MaxEntry is compared as text; when it is "100" the scaled value is kept in the
                ' range 1 to 99 by lifting 0 to 1 and lowering 100 to 99.
                If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
                    If "0".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
                        oAuthSetting.AuthMode.AssignedAuthUser = "1"
                    ElseIf "100".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
                        oAuthSetting.AuthMode.AssignedAuthUser = "99"
                    End If
                Else
                    Dim iMax As Integer = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
                    Dim iCurrent As Integer = Integer.Parse(oAuthSetting.AuthMode.AssignedAuthUser)
                    ' Multiplies the scaled value by MaxEntry/100 and rounds with CInt. For
                    ' example, MaxEntry "1000" and a stored "500" give 50, then 10 × 50 = 500.
                    Dim iValue As Integer = CInt((iMax / 100) * iCurrent)
                    oAuthSetting.AuthMode.AssignedAuthUser = CStr(iValue)

                    ' Keeps the result strictly between 0 and MaxEntry. For example, a stored
                    ' "1000" with MaxEntry "1000" scales back to 1000, which equals MaxEntry and
                    ' so becomes "999".
                    If "0".Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
                        oAuthSetting.AuthMode.AssignedAuthUser = "1"
                    ElseIf objAuthentication.AuthCapability.MaxEntry.Equals(oAuthSetting.AuthMode.AssignedAuthUser) Then
                        oAuthSetting.AuthMode.AssignedAuthUser = CStr(Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1)
                    End If
                End If
            End If

            ' Runs after any scaling. Track-only and no-auth modes force "0", plain user auth
            ' takes MaxEntry as text, and other modes, including UserAuthAndTrack, keep the value
            ' computed above.
            Select Case oAuthSetting.SimpleAuthenticateMode
                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    oAuthSetting.AuthMode.AssignedAuthUser = "0"
                Case DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    oAuthSetting.AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
                Case Else
            End Select
        End Sub

        '-----------------------------------------------------------------------
        ' 機能：認証・印刷のPublicUserJobコンボボックスの取得
        '-----------------------------------------------------------------------
        Public Shared Function GetPublicUserJobList() As ArrayList

            ' Two stored values, "Print" and "Store", in that order.
            Dim objList As New ArrayList

            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Print", Library.CResource.GetResource("PublicUserJob_Print", "", "")))
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Store", Library.CResource.GetResource("PublicUserJob_Store", "", "")))

            Return objList

        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証・印刷のAuthAndPrint ActionコンボボックスValueの取得
        '-----------------------------------------------------------------------
        Public Shared Function GetAuthAndPrintActionList() As ArrayList

            Dim objList As New ArrayList

            ' Two stored values, "All" and "Single", in that order.
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("All", Library.CResource.GetResource("AuthAndPrintAction_All", "", "")))
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Single", Library.CResource.GetResource("AuthAndPrintAction_Single", "", "")))

            Return objList

        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証・印刷のDefaultAction
        '-----------------------------------------------------------------------
        Public Shared Function GetAuthDefaultActionList(ByVal _PrintAndForceToBasicDisplayEnable As Boolean) As ArrayList

            Dim objList As New ArrayList

            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("PrintAndMainDisplay", Library.CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay", "", "")))
            objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("MainDisplay", Library.CResource.GetResource("AuthAndPrintAction_MainDisplay", "", "")))
            ' The third action, "PrintAndForceToBasicDisplay", is offered only when the caller
            ' says it is available; otherwise the list has just the two display actions.
            If _PrintAndForceToBasicDisplayEnable Then
                objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("PrintAndForceToBasicDisplay", Library.CResource.GetResource("AuthAndPrintAction_PrintAndForceToBasicDisplay", "", "")))
            End If


            Return objList
        End Function

        '-----------------------------------------------------------------------
        ' 機能：AddressBookの手入力コンボボックスリスト取得
        ' 備考：なし
        '-----------------------------------------------------------------------
        Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList

            Dim objGroupListItem As New ArrayList

            ' In multi-edit mode a blank entry, with an empty value and an empty label, comes
            ' first, before the three real choices.
            If blnMultiEdit = True Then
                objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))
            End If
            ' The stored values "On", "FaxOnly" and "Off" use the shared "Permission", "FaxOnly"
            ' and "Prohibition" labels.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("On", Library.CResource.GetResource("Permission", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("FaxOnly", Library.CResource.GetResource("FaxOnly", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Off", Library.CResource.GetResource("Prohibition", "", "")))

            Return objGroupListItem

        End Function

        '-----------------------------------------------------------------------
        ' 機能：デフォルト認証タイプコンボボックス
        ' 備考：なし
        '-----------------------------------------------------------------------
        Public Shared Function GetDefaultAuthTypeItemList(ByVal objAuthSetting As DataObjectV67.Device.UserAuth.Parameter.CAuthMode) As ArrayList
            Dim objGroupListItem As New ArrayList

            ' "Device" is always the first entry. The second entry's stored value is
            ' "ExtentionServer", spelled as it stands, for "DeviceAndExtServer" and "Server" for
            ' every other type.
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("ExtentionServer", Library.CResource.GetResource("DefaultAuthType_ExtentionServer", "", "")))
                Case Else
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                    objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Server", Library.CResource.GetResource("AuthType_Server", "", "")))
            End Select

            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：ConnectTypeコンボボックス
        ' 備考：なし
        '-----------------------------------------------------------------------
        Public Shared Function GetConnectTypeItemList() As ArrayList
            Dim objGroupListItem As New ArrayList
            ' Stores "True", "False" or "UserSelect", in that order.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("ConnectEnabled", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("ConnectDisabled", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("UserSelect", Library.CResource.GetResource("ConnectUserSelect", "", "")))
            Return objGroupListItem
        End Function

        '-----------------------------------------------------------------------
        ' 機能：機能制限ログイン要求コンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetSelectLimitFunctionLoginItemList() As ArrayList
            Dim objGroupListItem As New ArrayList

            ' "Off" comes first with the NotDemand label, followed by "On" with the Demand label.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Off", Library.CResource.GetResource("NotDemand", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("On", Library.CResource.GetResource("Demand", "", "")))

            Return objGroupListItem

        End Function
        '-----------------------------------------------------------------------
        ' 機能：機能制限ボックス、ジョブボックス許可・禁止、コピー・FAX許可・禁止の許可・禁止コンボボックス
        '-----------------------------------------------------------------------
        Public Shared Function GetFunctionPermissionItemList() As ArrayList
            Dim objGroupListItem As New ArrayList

            ' Stores "True" and "False"; the False entry reuses the CommonFuncTFBCombo_False label
            ' from the true/false/black list.
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("Permission", "", "")))
            objGroupListItem.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("CommonFuncTFBCombo_False", "", "")))

            Return objGroupListItem

        End Function
    End Class

End Namespace
