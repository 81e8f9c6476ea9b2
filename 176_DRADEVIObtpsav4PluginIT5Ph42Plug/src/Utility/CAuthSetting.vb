' Static helpers for the user-authentication settings screen. Some forward edited and error
' queries to the settings object; others build combo-box lists whose items pair a fixed value with
' display text looked up by resource key. Validator runs the general validator first and reaches
' the high-security check only if that passes. DoChangeAuthSetting compares a target settings
' object with an original. UpdateAuthSettingForHdd rewrites the assigned user count when no HDD is
' installed. Every member is Shared and works only on its arguments, so the helpers keep no state
' between calls and can be called in any order.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define

Namespace Utility
    ''' <summary>
    ''' The class has no fields, so each call's result depends only on the objects passed in.
    ''' </summary>
    Public Class CAuthSetting

#Region "Interface for view"

        ''' <summary>
        ''' This helper and the nine after it only forward to the matching method on the argument,
        ''' so their meaning is whatever the settings object reports.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthSetting.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthSetting.IsError()
        End Function

        ''' <summary>
        ''' The parameter is typed as the whole auth setting despite its name; this method asks only
        ''' about the server detail part.
        ''' </summary>
        Public Shared Function IsDetailEdited(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDetailEdited()
        End Function

        Public Shared Function IsDetailError(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDetailError()
        End Function

        ''' <summary>
        ''' Reports on the server "down" part of the same auth setting object, again by direct
        ''' forwarding.
        ''' </summary>
        Public Shared Function IsDownEdited(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDownEdited()
        End Function

        Public Shared Function IsDownError(ByVal objServerSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDownError()
        End Function

        ''' <summary>
        ''' The extension-server and job-execution pairs forward the same way and add no checks of
        ''' their own.
        ''' </summary>
        Public Shared Function IsExtensionServerError(ByVal objAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsExtensionServerError()
        End Function

        Public Shared Function IsExtensionServerEdited(ByVal objAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsExtensionServerEdited()
        End Function

        Public Shared Function IsJobExecutionError(ByVal objAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsJobExecutionError()
        End Function

        Public Shared Function IsJobExecutionEdited(ByVal objAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsJobExecutionEdited()
        End Function

        ''' <summary>
        ''' Only UserAuthAndTrack counts, and every other mode gives False.
        ''' </summary>
        Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case Else
                    ' ゴミのようなエラーを発生させないためnothingを返してはいけない
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' The AuthType string must equal "DeviceAndExtServer" exactly. Any other value, including
        ''' an empty string or Nothing, takes the Else branch and gives False.
        ''' </summary>
        Public Shared Function IsDevAndExtServer(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    Return True
                Case Else
                    ' ゴミのようなエラーを発生させないためnothingを返してはいけない
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' On a general validation failure, only strErrorResource is set and the security arrays
        ''' are not touched. On a security failure, the two arrays hold parallel entries and
        ''' strErrorResource stays "". The function returns True only when both checks pass.
        ''' </summary>
        Public Shared Function Validator( _
            ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                 , ByVal objSecurity As DataObjectV613.Device.AdminSetting.Permanent.CSecurity _
                 , ByRef strErrorResource As String _
                 , ByRef strSecurityErrorResourceList As String() _
                 , ByRef objSecurityErrorItemList As Define.Constant.Fixed.AUTH_SETTING() _
                 , ByVal objSupportFunction As DataObjectV613.Device.AdminSetting.DetailInfo.CSupportFunction _
            ) As Boolean
            ' The string is reset first, so a message from an earlier call never survives a later
            ' success or a security-only failure.
            strErrorResource = ""

            ' 妥当性チェック
            If Not Define.Validater.Execute(objAuthSetting, objSupportFunction.IsAllowIPFilterSetting) Then
                ' Turns the validator's status and format pattern into one resource key. The early
                ' return means at most one kind of error is reported per call.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            'Security連携Validation。
            If Not SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) Then
                ' Only the security failure marks the object as Modified. A general validation
                ' failure leaves EditFlag as it was.
                objAuthSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Boolean.TrueString and Boolean.FalseString give the values "True" and "False", with
        ''' "BlackOnly" placed between them.
        ''' </summary>
        Public Shared Function GetFunctionTrueFalseBlackItemList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("CommonFuncTFBCombo_True", "", "")) _
                , New CComboBoxListItem("BlackOnly", Library.CResource.GetResource("CommonFuncTFBCombo_BlackOnly", "", "")) _
                , New CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("CommonFuncTFBCombo_False", "", "")) _
            }
        End Function

        ''' <summary>
        ''' The values are "Passing", "NoPassing" and "Delete", always in this order.
        ''' </summary>
        Public Shared Function GetLimitActionItemList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem("Passing", Library.CResource.GetResource("LimitAction_Passing", "", "")) _
                , New CComboBoxListItem("NoPassing", Library.CResource.GetResource("LimitAction_NoPassing", "", "")) _
                , New CComboBoxListItem("Delete", Library.CResource.GetResource("LimitAction_Delete", "", "")) _
            }
        End Function

        ''' <summary>
        ''' Two fixed entries for the job execution choice when the balance is zero.
        ''' </summary>
        Public Shared Function GetJobExecutionBalanceZeroList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem("AllJobRestrict", Library.CResource.GetResource("NoBalanceJobExecution_AllJobRestrict", "", "")) _
                , New CComboBoxListItem("FreeJobPermit", Library.CResource.GetResource("NoBalanceJobExecution_FreeJobPermit", "", "")) _
            }
        End Function

        ''' <summary>
        ''' A "DeviceAndExtServer" setting gets a one-item list holding only itself, so no other
        ''' type can be picked. Any other AuthType gets Device, Server and DeviceAndServer, and
        ''' "DeviceAndExtServer" is not among them.
        ''' </summary>
        Public Shared Function GetAuthTypeItemList(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As ArrayList
            Dim aryAuthType As New ArrayList
            With aryAuthType
                Select Case objAuthSetting.AuthType
                    Case "DeviceAndExtServer"
                        .Add(New CComboBoxListItem("DeviceAndExtServer", Library.CResource.GetResource("AuthType_DeviceAndExtServer", "", "")))
                    Case Else
                        .Add(New CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                        .Add(New CComboBoxListItem("Server", Library.CResource.GetResource("AuthType_Server", "", "")))
                        .Add(New CComboBoxListItem("DeviceAndServer", Library.CResource.GetResource("AuthType_DeviceAndServer", "", "")))
                End Select
            End With
            Return aryAuthType
        End Function

        ''' <summary>
        ''' Two server types, ActiveDirectory and Ntlm, in that order.
        ''' </summary>
        Public Shared Function GetServerTypeItemList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem("ActiveDirectory", Library.CResource.GetResource("ServerType_ActiveDirectory", "", "")) _
                , New CComboBoxListItem("Ntlm", Library.CResource.GetResource("ServerType_Ntlm", "", "")) _
            }
        End Function

        ''' <summary>
        ''' Returns True without touching either array unless the security level is high. Each
        ''' banned setting that is on adds one entry at the same index in both arrays, so they stay
        ''' parallel. The order is NoAuthPrint, List, PublicUser, PrintEasyAuthentication. For
        ''' example, with List and PublicUser on, both arrays get length 2: AuthMode_ListOn with
        ''' "Error_SecurityMode_BanUserListOn", then AuthMode_PublicUser with
        ''' "Error_SecurityMode_BanPublicUser".
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting, _
                                                 ByVal objSecurity As DataObjectV613.Device.AdminSetting.Permanent.CSecurity, _
                                                 ByRef strErrorResource As String(), _
                                                 ByRef objErrorItem As Define.Constant.Fixed.AUTH_SETTING()) As Boolean
            ' Securityがハイセキュリティに設定されていない場合はエラーの判定は行わない。
            If Not objSecurity.IsSerurityLevelHigh() Then
                Return True
            End If

            ' Serves both as the next free index and as the error count. ReDim Preserve with
            ' nErrCount as the upper bound gives nErrCount+1 elements.
            Dim nErrCount As Integer = 0

            ' NoAuthPrintOn
            If objAuthSetting.CommonMode.IsNoAuthPrintOn Then

                ' Filling starts at index 0, so an array passed in longer than the new count is
                ' cut to that count. The strings stored are resource keys, not display text.
                ReDim Preserve objErrorItem(nErrCount)
                ReDim Preserve strErrorResource(nErrCount)
                objErrorItem(nErrCount) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(nErrCount) = "Error_SecurityMode_BanNoAuthPrint"

                nErrCount += 1
            End If

            ' List
            If objAuthSetting.AuthMode.IsListOn Then

                ReDim Preserve objErrorItem(nErrCount)
                ReDim Preserve strErrorResource(nErrCount)
                objErrorItem(nErrCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                strErrorResource(nErrCount) = "Error_SecurityMode_BanUserListOn"

                nErrCount += 1
            End If

            ' Public user
            If objAuthSetting.AuthMode.IsPublicUser Then

                ReDim Preserve objErrorItem(nErrCount)
                ReDim Preserve strErrorResource(nErrCount)
                objErrorItem(nErrCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(nErrCount) = "Error_SecurityMode_BanPublicUser"

                nErrCount += 1
            End If


            'PrintEasyAuthentication
            If objAuthSetting.PrintEasyAuthentication.IsEnable Then
                ReDim Preserve objErrorItem(nErrCount)
                ReDim Preserve strErrorResource(nErrCount)
                objErrorItem(nErrCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PrintEasyAuthenticationEnable
                strErrorResource(nErrCount) = "Error_SecurityMode_BanPrintEasyAuthentication"

                nErrCount += 1
            End If


            ' The result only reflects whether any entry was added in this call.
            If nErrCount > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Replaces NtlmDomain in place with the result of CStringUtil.ConvertToUpper and changes
        ''' no other field.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting)

            oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)

        End Sub

        Public Shared Function IsEditedServerSetting(ByVal objServerSetting As DataObjectV613.Device.UserAuth.Parameter.CServerSetting) As Boolean
            ' Uses Or rather than OrElse, so both IsEdited and IsModified are always evaluated.
            ' Either one being True makes the result True.
            Return objServerSetting.AuthenticationServerInfoList.IsEdited() Or objServerSetting.FunctionLimit.IsModified()
        End Function

        Public Shared Function IsErrorServerSetting(ByVal objServerSetting As DataObjectV613.Device.UserAuth.Parameter.CServerSetting) As Boolean
            ' Only the server info list decides the error state; FunctionLimit is not consulted
            ' here, unlike in IsEditedServerSetting.
            Return objServerSetting.AuthenticationServerInfoList.IsError()
        End Function

#End Region

        ''' <summary>
        ''' Compares sections with each section's own Equals and returns True at the first
        ''' difference found.
        ''' </summary>
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting, _
                                              ByVal objOriginalAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
            With objTargetAuthSetting
                'CommonMode変更チェック
                If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                    Return True
                ElseIf Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                    Return True
                ElseIf Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                    Return True
                ElseIf Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                    Return True
                ElseIf Not .AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) Then
                    Return True
                End If

                ' PublicUserSetting is compared only when the target has public user on. While it
                ' is off, differences there count as no change.
                If .AuthMode.IsPublicUser Then
                    If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                        Return True
                    End If
                End If
                ' Only the IsEnable flag of PrintEasyAuthentication is compared; its other fields
                ' do not affect the result.
                If Not .PrintEasyAuthentication.IsEnable.Equals(objOriginalAuthSetting.PrintEasyAuthentication.IsEnable) Then
                    Return True
                End If
            End With
            Return False
        End Function

        Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem("Color", Library.CResource.GetResource("ColorManageColor", "", "")) _
                , New CComboBoxListItem("Black", Library.CResource.GetResource("ColorManageBlack", "", "")) _
            }
        End Function

        ''' <summary>
        ''' Does nothing when an HDD is installed.
        ''' </summary>
        Public Shared Sub UpdateAuthSettingForHdd(objAuthentication As DataObjectV613.Device.CAuthentication, bHddInstalled As Boolean)
            ' HDD Noの時は変換する。
            ' ユーザーを簡易選択時だけの場合はユーザー数を変換する。
            If Not bHddInstalled Then

                With objAuthentication.AuthSetting
                    Dim nTmp As Integer

                    ' If AssignedAuthUser does not parse as an Integer, the sub exits with nothing
                    ' changed, and the mode-based overrides below are skipped as well.
                    Try
                        nTmp = Integer.Parse(.AuthMode.AssignedAuthUser)
                    Catch ex As Exception
                        Exit Sub
                    End Try

                    ' 簡易選択Only
                    If .SimpleAuthenticateMode = DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                        Dim nSettingPercent As Integer
                        Dim nValueOfHdd As Integer
                        Dim nMaxLength As Integer

                        ' Hddありの場合の値
                        .AuthMode.AssignedAuthUser = Convert.ToInt32(Integer.Parse(.AuthMode.AssignedAuthUser) / 10 + 0.05).ToString() ' 0.05は計算誤差回避のため加算
                        ' HDDの割合で計算する
                        If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
                            If ("0").Equals(.AuthMode.AssignedAuthUser) Then
                                .AuthMode.AssignedAuthUser = "1"
                            ElseIf ("100").Equals(.AuthMode.AssignedAuthUser) Then
                                .AuthMode.AssignedAuthUser = "99"
                            End If
                        ElseIf objAuthentication.AuthCapability.MaxEntry.Equals("50") Then
                            If ("0").Equals(.AuthMode.AssignedAuthUser) Then
                                .AuthMode.AssignedAuthUser = "1"
                            ElseIf ("50").Equals(.AuthMode.AssignedAuthUser) Then
                                .AuthMode.AssignedAuthUser = "49"
                            End If
                        Else
                            ' For any other MaxEntry, the rescaled value is used as a percentage
                            ' of MaxEntry, and CInt rounds the Double product. For example,
                            ' MaxEntry "200" and a value of 46 give 200 / 100 * 46 = 92.
                            nMaxLength = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
                            nSettingPercent = Integer.Parse(.AuthMode.AssignedAuthUser)
                            nValueOfHdd = CInt(nMaxLength / 100 * nSettingPercent)

                            .AuthMode.AssignedAuthUser = nValueOfHdd
                            ' The same end clamp as above, driven by MaxEntry: 0 becomes 1, and a
                            ' value equal to MaxEntry becomes MaxEntry - 1, so "200" becomes
                            ' "199".
                            If ("0").Equals(.AuthMode.AssignedAuthUser) Then
                                .AuthMode.AssignedAuthUser = "1"
                            ElseIf (objAuthentication.AuthCapability.MaxEntry.Equals(.AuthMode.AssignedAuthUser)) Then
                                .AuthMode.AssignedAuthUser = (Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1).ToString
                            End If
                        End If
                    End If

                    ' This runs for every mode once the parse has succeeded. UserAuthAndTrack matches no
                    ' case here, so its rescaled value is left as it is.
                    Select Case .SimpleAuthenticateMode
                        ' UserAuth always takes the full MaxEntry string, whatever was there
                        ' before.
                        Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                            ' 全員をほとんど表示モデルの時はすべて表示に変更
                            .AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
                        ' Both tracking modes are forced to "0". Modes not named here keep their
                        ' value.
                        Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                           , DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                            ' search only 若しくは 一人だけ自動選択の場合は0にする
                            .AuthMode.AssignedAuthUser = "0"
                    End Select

                End With
            End If
        End Sub

        ''' <summary>
        ''' Two public user jobs, Print and Store.
        ''' </summary>
        Public Shared Function GetPublicUserJobList() As ArrayList
            Return New ArrayList From { _
                New CComboBoxListItem("Print", Library.CResource.GetResource("PublicUserJob_Print", "", "")) _
                , New CComboBoxListItem("Store", Library.CResource.GetResource("PublicUserJob_Store", "", "")) _
            }
        End Function

        ''' <summary>
        ''' Two actions, All and Single, in that order.
        ''' </summary>
        Public Shared Function GetAuthAndPrintActionList() As ArrayList
            Return New ArrayList From {
                New CComboBoxListItem("All", Library.CResource.GetResource("AuthAndPrintAction_All", "", "")),
                New CComboBoxListItem("Single", Library.CResource.GetResource("AuthAndPrintAction_Single", "", ""))
            }
        End Function

        ''' <summary>
        ''' 認証プリント後の画面（初期値用）
        ''' </summary>
        Public Shared Function GetAuthDefaultActionList(ByVal _PrintAndForceToBasicDisplayEnable As Boolean) As ArrayList
            ' The first two entries are always present and in this order. The third is added only
            ' when the flag is True.
            Dim aryDefaultList As New ArrayList
            With aryDefaultList
                .Add(New CComboBoxListItem("PrintAndMainDisplay", Library.CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay", "", "")))
                .Add(New CComboBoxListItem("MainDisplay", Library.CResource.GetResource("AuthAndPrintAction_MainDisplay", "", "")))
                If (_PrintAndForceToBasicDisplayEnable) Then
                    .Add(New CComboBoxListItem("PrintAndForceToBasicDisplay", Library.CResource.GetResource("AuthAndPrintAction_PrintAndForceToBasicDisplay", "", "")))
                End If
            End With

            Return aryDefaultList
        End Function

        Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList
            Dim aryDefaultList As New ArrayList
            With aryDefaultList
                ' Multi-edit puts a blank first item, with empty value and empty text, ahead of
                ' the three fixed choices.
                If blnMultiEdit = True Then
                    .Add(New CComboBoxListItem("", ""))
                End If

                ' The values "On" and "Off" are shown with the "Permission" and "Prohibition"
                ' resource texts.
                .Add(New CComboBoxListItem("On", Library.CResource.GetResource("Permission", "", "")))
                .Add(New CComboBoxListItem("FaxOnly", Library.CResource.GetResource("FaxOnly", "", "")))
                .Add(New CComboBoxListItem("Off", Library.CResource.GetResource("Prohibition", "", "")))
            End With

            Return aryDefaultList
        End Function

        ''' <summary>
        ''' Both branches start with "Device". A DeviceAndExtServer setting then offers
        ''' "ExtentionServer", spelled as it stands. Any other AuthType offers "Server".
        ''' </summary>
        Public Shared Function GetDefaultAuthTypeItemList(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As ArrayList
            Dim aryAuthType As New ArrayList
            With aryAuthType
                Select Case objAuthSetting.AuthType
                    Case "DeviceAndExtServer"
                        .Add(New CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                        .Add(New CComboBoxListItem("ExtentionServer", Library.CResource.GetResource("DefaultAuthType_ExtentionServer", "", "")))
                    Case Else
                        .Add(New CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                        .Add(New CComboBoxListItem("Server", Library.CResource.GetResource("AuthType_Server", "", "")))
                End Select
            End With
            Return aryAuthType
        End Function

        Public Shared Function GetConnectTypeItemList() As ArrayList

            ' Three connect choices with the values "True", "False" and "UserSelect".
            Return New ArrayList From {
                New CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("ConnectEnabled", "", "")),
                New CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("ConnectDisabled", "", "")),
                New CComboBoxListItem("UserSelect", Library.CResource.GetResource("ConnectUserSelect", "", ""))
            }
        End Function

        ''' <summary>
        ''' 限定機能使用選択画面のログイン時。
        ''' </summary>
        Public Shared Function GetSelectLimitFunctionLoginItemList() As ArrayList

            ' The value "Off" is shown with the "NotDemand" text and "On" with the "Demand" text.
            Return New ArrayList From {
                New CComboBoxListItem("Off", Library.CResource.GetResource("NotDemand", "", "")),
                New CComboBoxListItem("On", Library.CResource.GetResource("Demand", "", ""))
            }
        End Function


        ''' <summary>
        ''' The True item shares the "Permission" text with GetAddressManualInputList. The False
        ''' item shares "CommonFuncTFBCombo_False" with GetFunctionTrueFalseBlackItemList.
        ''' </summary>
        Public Shared Function GetFunctionPermissionItemList() As ArrayList
            Return New ArrayList From {
                New CComboBoxListItem(Boolean.TrueString, Library.CResource.GetResource("Permission", "", "")),
                New CComboBoxListItem(Boolean.FalseString, Library.CResource.GetResource("CommonFuncTFBCombo_False", "", ""))
            }
        End Function


    End Class
End Namespace
