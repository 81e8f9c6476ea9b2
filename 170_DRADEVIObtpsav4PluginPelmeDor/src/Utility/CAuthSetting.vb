' Static helpers for an authentication settings screen. Thin wrappers expose the edit and error
' flags of the device CAuthSetting data object. Combo builders return a new ArrayList of
' CComboBoxListItem entries, each pairing a fixed value string with display text from CResource.
' Validator runs Define.Validater first and only then SecurityValidator, which, at a high security
' level, reports each banned option as paired entries in two ByRef arrays. DoChangeAuthSetting
' compares a target settings object with an original one section by section, and
' UpdateAuthSettingForHdd rescales the assigned auth user count for machines without an HDD. The
' class has no fields, so nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant

Namespace Utility
Public Class CAuthSetting
    ''' <summary>
    ''' Each of these wrappers returns one flag read straight from the passed data object; none of
    ''' them combines or caches flags.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsEdited
    End Function
    Public Shared Function IsError(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthSetting.IsError
    End Function


    ''' <summary>
    ''' The Detail and Down pairs read the object's IsServerDetail... and IsServerDown... flags,
    ''' even though their parameter is named as a server setting.
    ''' </summary>
    Public Shared Function IsDetailEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDetailEdited
    End Function
    Public Shared Function IsDetailError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDetailError
    End Function

    Public Shared Function IsDownEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDownEdited
    End Function
    Public Shared Function IsDownError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objServerSetting.IsServerDownError
    End Function

    Public Shared Function IsExtensionServerError(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsExtensionServerError
    End Function
    Public Shared Function IsExtensionServerEdited(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsExtensionServerEdited
    End Function

    Public Shared Function IsJobExecutionError(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsJobExecutionError
    End Function
    Public Shared Function IsJobExecutionEdited(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        Return objAuthMode.IsJobExecutionEdited
    End Function
    ''' <summary>
    ''' 認証+印刷権限時のチェック
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定</param>
    ''' <returns>True:認証+印刷　：False:それ以外</returns>
    Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        ' Only UserAuthAndTrack returns True, and every other mode, TrackPasswordOnly included,
        ' returns False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            ' The Case compares against the data object's own EAuthModeSimple enum, so the caller
            ' needs no Define constants.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 認証方式 デバイス＋外部サーバー判断
    ''' </summary>
    ''' <param name="objAuthSetting">サーバー種類CAuthMode</param>
    ''' <returns>True:デバイス＋外部サーバー　False:それ以外</returns>
    Public Shared Function IsDevAndExtServer(ByVal objAuthSetting As CAuthMode) As Boolean
        ' The match is on the exact literal "DeviceAndExtServer"; any other AuthType text,
        ' including Nothing, falls to Case Else.
        Select Case objAuthSetting.AuthType
            Case "DeviceAndExtServer"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' バリデートチェック
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定クラス</param>
    ''' <param name="objSecurity">セキュリティ設定クラス</param>
    ''' <param name="strErrorResource">カテゴリ/項目名の文字列リソースID</param>
    ''' <param name="strSecurityErrorResourceList">既存セキュリティ項目エラーリソースIDリスト</param>
    ''' <param name="objSecurityErrorItemList">環境設(既存セキュリティ)定項目リスト</param>
    ''' <returns>True：エラーなし　False:エラー</returns>
    Public Shared Function Validator(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
                                     ByVal objSecurity As _
                                         DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                     ByRef strErrorResource As String, _
                                     ByRef strSecurityErrorResourceList() As String, _
                                     ByRef objSecurityErrorItemList() As Fixed.AUTH_SETTING, _
                                     ByVal objSupportFunction As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CSupportFunction) _
                                     As Boolean
        ' The output string is cleared first, so a True result, or a False result from the
        ' security check, leaves it empty.
        strErrorResource = ""

        ' The IP filter permission from the support function info is passed into the general
        ' validation. When it fails, the error status and format pattern are read from
        ' Define.Validater right after this call, so that read has to stay after Execute.
        If Not (Define.Validater.Execute(objAuthSetting, objSupportFunction.IsAllowIPFilterSetting)) Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        ' The security check runs only when the general validation passed. Its two ByRef arrays
        ' come back with one entry per banned option, and strErrorResource stays empty in this
        ' case.
        If Not SecurityValidator(objAuthSetting, objSecurity, _
                                 strSecurityErrorResourceList, _
                                 objSecurityErrorItemList) Then
            ' Only this failure marks the settings object OnError. A failed general validation
            ' returns False without changing EditFlag.
            objAuthSetting.EditFlag = CEnumDefine.EEditFlag.OnError
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' 認証機能-認証モード 機能チェックTrue/BlankOnly/Falseリスト作成
    ''' </summary>
    Public Shared Function GetFunctionTrueFalseBlackItemList() As ArrayList
        ' The values are "True", "BlackOnly" and "False" in that order; the middle value is a
        ' literal, not a Boolean string.
        Dim itemList As New ArrayList
        With itemList
            .Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("CommonFuncTFBCombo_True")))
            .Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("CommonFuncTFBCombo_BlackOnly")))
            .Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False")))
        End With
        Return itemList
    End Function
    Public Shared Function GetLimitActionItemList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' The values Passing, NoPassing and Delete are fixed strings paired with their
            ' LimitAction_ resource labels.
            .Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing")))
            .Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing")))
            .Add(New CComboBoxListItem("Delete", CResource.GetResource("LimitAction_Delete")))
        End With
        Return itemList
    End Function
    Public Shared Function GetJobExecutionBalanceZeroList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' There are two fixed entries, AllJobRestrict and FreeJobPermit, labelled from
            ' NoBalanceJobExecution_ resources.
            .Add(New CComboBoxListItem("AllJobRestrict", CResource.GetResource("NoBalanceJobExecution_AllJobRestrict")))
            .Add(New CComboBoxListItem("FreeJobPermit", CResource.GetResource("NoBalanceJobExecution_FreeJobPermit")))
        End With
        Return itemList
    End Function
    Public Shared Function GetAuthTypeItemList(ByVal objAuthSetting As CAuthMode) As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' When the current AuthType is DeviceAndExtServer, the combo offers only that one
            ' value. Any other AuthType gets the three entries Device, Server and DeviceAndServer,
            ' none of them DeviceAndExtServer.
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    .Add(New CComboBoxListItem("DeviceAndExtServer", CResource.GetResource("AuthType_DeviceAndExtServer")))
                Case Else
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
                    .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
                    .Add(New CComboBoxListItem("DeviceAndServer", CResource.GetResource("AuthType_DeviceAndServer")))
            End Select
        End With
        Return itemList
    End Function
    Public Shared Function GetServerTypeItemList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' The server types are ActiveDirectory, Ntlm and Nds, in that order.
            .Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory")))
            .Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm")))
            .Add(New CComboBoxListItem("Nds", CResource.GetResource("ServerType_Nds")))

        End With
        Return itemList
    End Function
    ''' <summary>
    ''' 認証設定のセキュリティモード時NG設定項目チェック
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定クラス</param>
    ''' <param name="objSecurity">セキュリティ設定クラス</param>
    ''' <param name="strErrorResource">カテゴリ/項目名の文字列リソースID</param>
    ''' <param name="objErrorItem">環境設(既存セキュリティ)定項目リスト</param>
    ''' <returns>True：セキュリティモードエラーなし　False:セキュリティモードエラーあり</returns>
    Public Shared Function SecurityValidator(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
                                        ByVal objSecurity As _
                                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                        ByRef strErrorResource() As String, _
                                        ByRef objErrorItem() As Fixed.AUTH_SETTING) As Boolean

        'セキュリティモードでないなら常に正常
        If Not objSecurity.IsSerurityLevelHigh Then
            ' Below the high security level, the method returns True without touching either
            ' array, so whatever the caller passed in is left as it was.
            Return True
        End If

        ' The counter is both the number of findings and the next free index in both arrays.
        Dim _iCnt As Int32 = 0


        'NGであってもパスノンパスへ変更は可能なのでチェックは入れない

        '「本体」認証機能-共通 ゲスト印刷をありに設定→NG
        If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
            ' Both arrays grow to the same length together, so objErrorItem(i) and
            ' strErrorResource(i) always describe the same finding. ReDim Preserve keeps earlier
            ' findings, and each hit sets its own slot.
            ReDim Preserve objErrorItem(_iCnt)
            ReDim Preserve strErrorResource(_iCnt)
            ' If the caller passes in arrays that are longer, the first ReDim Preserve cuts them
            ' down to one element. After any hit they hold exactly the findings of this call.
            objErrorItem(_iCnt) = Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
            strErrorResource(_iCnt) = "Error_SecurityMode_BanNoAuthPrint"
            _iCnt += 1
        End If

        '「本体」認証機能-共通 ユーザー管理をほんたい→NG
        If objAuthSetting.AuthMode.IsListOn Then
            ReDim Preserve objErrorItem(_iCnt)
            ReDim Preserve strErrorResource(_iCnt)
            ' The checks run in a fixed order, which sets the order of the entries. With only the
            ' public user and easy print options on, the arrays are [AuthMode_PublicUser,
            ' AuthMode_PrintEasyAuthenticationEnable], with resource IDs in the same order.
            objErrorItem(_iCnt) = Fixed.AUTH_SETTING.AuthMode_ListOn
            strErrorResource(_iCnt) = "Error_SecurityMode_BanUserListOn"
            _iCnt += 1
        End If

        '「本体」公共ユーザー機能 ありに設定→NG 
        If objAuthSetting.AuthMode.IsPublicUser Then
            ReDim Preserve objErrorItem(_iCnt)
            ReDim Preserve strErrorResource(_iCnt)
            objErrorItem(_iCnt) = Fixed.AUTH_SETTING.AuthMode_PublicUser
            strErrorResource(_iCnt) = "Error_SecurityMode_BanPublicUser"
            _iCnt += 1
        End If

        '「本体」プリント・簡単認証モード ありに設定→NG 
        'BUG15063の対応に伴い、プリント・簡単認証モードの機能有効化判定変更により追加BUG_No.15173(TASK_No.9363)
        If objAuthSetting.PrintEasyAuthentication.IsEnable Then
            ' This check reads PrintEasyAuthentication.IsEnable on the settings object, not a flag
            ' under AuthMode. DoChangeAuthSetting compares the same flag.
            ReDim Preserve objErrorItem(_iCnt)
            ReDim Preserve strErrorResource(_iCnt)
            objErrorItem(_iCnt) = Fixed.AUTH_SETTING.AuthMode_PrintEasyAuthenticationEnable
            strErrorResource(_iCnt) = "Error_SecurityMode_BanPrintEasyAuthentication"
            _iCnt += 1
        End If

        ' One finding is enough to fail. All four conditions are still evaluated first, so the
        ' caller gets every banned option at once.
        If 0 < _iCnt Then
            Return False
        End If

        Return True
    End Function
    Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting)
        ' The NTLM domain is replaced in place with its upper-case form from
        ' CStringUtil.ConvertToUpper. Nothing else in the server setting is changed.
        oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
    End Sub
    ''' <summary>
    ''' サーバー設定に編集されているかの判断
    ''' </summary>
    ''' <param name="objServerSetting">サーバー設定</param>
    ''' <returns>True：編集されている、False:されていない</returns>
    Public Shared Function IsEditedServerSetting(ByVal objServerSetting As CServerSetting) As Boolean
        ' Or is not short-circuiting, so both flags are read. The setting counts as edited if
        ' either the server info list is edited or the function limit is modified.
        Return objServerSetting.AuthenticationServerInfoList.IsEdited Or objServerSetting.FunctionLimit.IsModified
    End Function

    ''' <summary>
    ''' サーバー設定でエラーがあるかの判断
    ''' </summary>
    ''' <param name="objServerSetting">サーバー設定</param>
    ''' <returns>True：エラーがある、False:エラーがない</returns>
    Public Shared Function IsErrorServerSetting(ByVal objServerSetting As CServerSetting) As Boolean
        ' Only the server info list is checked for errors. FunctionLimit plays no part here, even
        ' though it does count for IsEditedServerSetting.
        Return objServerSetting.AuthenticationServerInfoList.IsError
    End Function


    Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
                                               ByVal objOriginalAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting _
                                                ) As Boolean
        ' The sections are compared in a fixed order, and the first difference returns True, so
        ' later sections are not compared once one differs.
        With objTargetAuthSetting
            If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then 'Equalsを使用するよう修正
                Return True
            End If
            If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then 'Equalsを使用するよう修正
                Return True
            End If
            If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then 'Equalsを使用するよう修正
                Return True
            End If

            If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                Return True
            End If

            If Not .AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) Then
                Return True
            End If

            If .AuthMode.IsPublicUser Then
                ' PublicUserSetting is compared only when the target has public user turned on.
                ' Changes made to it while the feature is off are not reported as a change.
                If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                    Return True
                End If
            End If
            'BUG15063の対応に伴い、プリント・簡単認証モードの機能有効化判定変更により追加BUG_No.15173(TASK_No.9363)
            '「本体」プリント・簡単認証モード＞有効化　が変わっている→変更判定にして設定2画面->認証機能に移動
            If Not .PrintEasyAuthentication.IsEnable.Equals(objOriginalAuthSetting.PrintEasyAuthentication.IsEnable) Then '残りの画面から条件取得
                ' Only the IsEnable flag of PrintEasyAuthentication is compared here. Its other
                ' members do not count toward a change.
                Return True
            End If

        End With

        ' False means every compared section matched the original.
        Return False
    End Function

    Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList
        ' There are two entries, Color and Black, labelled from the ColorManage resources.
        Dim itemList As New ArrayList
        With itemList
            .Add(New CComboBoxListItem("Color", CResource.GetResource("ColorManageColor")))
            .Add(New CComboBoxListItem("Black", CResource.GetResource("ColorManageBlack")))
        End With
        Return itemList
    End Function
    ''' <summary>
    ''' HDD非搭載機の状態に合わせて内部変数を更新する
    ''' </summary>
    ''' <param name="objAuthentication">認証情報</param>
    ''' <param name="bHddInstalled">HDD搭載有無</param>
    Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As CAuthentication, ByVal bHddInstalled As Boolean)
        ' Machines with an HDD keep AssignedAuthUser exactly as it is.
        If bHddInstalled Then
            Exit Sub
        End If
        With objAuthentication.AuthSetting

            Dim bAuthUser As Integer
            Try
                ' If AssignedAuthUser is not an integer, the method exits before both the
                ' rescaling and the mode Select below, so the value stays as read.
                bAuthUser = Integer.Parse(.AuthMode.AssignedAuthUser)
            Catch ex As Exception
                'NGName:0426-0002 HDD非搭載機器に対応した際に数値変換部分を耐障害性の高い実装にした
                Exit Sub
            End Try
            ' In UserAuthAndTrack the stored count is first divided by ten with 0.05 added, then CInt
            ' rounds halves to even: 200 gives 20.05 and so 20, 995 gives 99.55 and so 100, 4
            ' gives 0.45 and so 0.
            If .SimpleAuthenticateMode = _
                  DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then

                '
                '                ｘX：割当モードのヘルプ記載of対象認証登録可能数　100
                '                ｙY：現HDDでの認証登録可能数　200
                '                z：xをｙへ換算した場合の認証登録可能数 50
                '                ｚ＝（ｘ/100*Ｙ) で計算した結果をを元に下記以外は％の数字を小数点以下は少数点一位で切り上げ
                '※下記以外
                '1%となる場合　→　1
                '："0"とならないように。小数点を丸めた結果、Zが０になる場合、Ｚは１とする。
                '100%となる場合　：　99
                '                   ’※Zの最高値がMaxEntryになる場合、MaxEntry-1を設定。
                '  MaxEntry’200になることは本来無いが念のため入れる
                '                    '
                .AuthMode.AssignedAuthUser = _
                     CInt((bAuthUser / 10.0) + 0.05).ToString
                ' With MaxEntry "100", the rounded value is used as the count directly, and only
                ' the two end values are moved. For example, 4 becomes 0 and is then set to "1",
                ' and 995 becomes 100 and is then set to "99".
                If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
                    If "0".Equals(.AuthMode.AssignedAuthUser) Then
                        .AuthMode.AssignedAuthUser = "1"
                    ElseIf "100".Equals(.AuthMode.AssignedAuthUser) Then
                        .AuthMode.AssignedAuthUser = "99"
                    End If
                Else
                    ' 　現在の利用可能数（昔の登録可能数）= x / 100 * システムの登録可能数
                    '
                    Dim iBefore As Integer = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
                    ' The value parsed here is the rounded one just written back, not the original
                    ' stored count.
                    Dim ix As Integer = Integer.Parse(.AuthMode.AssignedAuthUser)
                    ' MaxEntry / 100 is a floating-point division, and CInt rounds the product.
                    ' With MaxEntry 200 and a stored 500, the rounded value is 50 and the result
                    ' is 100.
                    Dim iAfter As Integer = CInt((iBefore / 100) * ix)
                    ' The Integer is stored as its decimal text. The comparisons below depend on
                    ' that text, such as "0" or the MaxEntry string.
                    .AuthMode.AssignedAuthUser = iAfter

                    ' With MaxEntry 200 and a stored 4, the rounded value is 0, the product is 0,
                    ' and it is raised to "1". A stored 1000 gives 100, then 200, which equals
                    ' MaxEntry and so becomes "199".
                    If "0".Equals(.AuthMode.AssignedAuthUser) Then
                        .AuthMode.AssignedAuthUser = "1"
                    ElseIf (objAuthentication.AuthCapability.MaxEntry.Equals(.AuthMode.AssignedAuthUser)) Then
                        .AuthMode.AssignedAuthUser = CStr(Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1) '//ex.200だったら199をいれる
                    End If
                End If

            End If
            ' This runs after the UserAuthAndTrack branch whatever the mode. TrackAccount and
            ' TrackPasswordOnly get 0, UserAuth gets the full MaxEntry, and any other mode keeps its
            ' current value.
            Select Case .SimpleAuthenticateMode
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    .AuthMode.AssignedAuthUser = "0"
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    .AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
                Case Else

            End Select
        End With

    End Sub
    ''' <summary>
    ''' 公共用户的功能可选项目列表
    ''' </summary>
    Public Shared Function GetPublicUserJobList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' There are two entries, Print and Store, labelled from the PublicUserJob_ resources.
            .Add(New CComboBoxListItem("Print", CResource.GetResource("PublicUserJob_Print")))
            .Add(New CComboBoxListItem("Store", CResource.GetResource("PublicUserJob_Store")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' 认证+印刷 中印刷预预约项目和紧急印刷项目的控件名称列表
    ''' </summary>
    Public Shared Function GetAuthAndPrintActionList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' Values All and Single, labelled from AuthAndPrintAction_ resources.
            .Add(New CComboBoxListItem("All", CResource.GetResource("AuthAndPrintAction_All")))
            .Add(New CComboBoxListItem("Single", CResource.GetResource("AuthAndPrintAction_Single")))
        End With
        Return itemList
    End Function
    ''' <summary>
    ''' 认证+印刷 中默认控件
    ''' </summary>
    Public Shared Function GetAuthDefaultActionList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' Values PrintAndMainDisplay and MainDisplay, labelled from AuthAndPrintAction_
            ' resources.
            .Add(New CComboBoxListItem("PrintAndMainDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay")))
            .Add(New CComboBoxListItem("MainDisplay", CResource.GetResource("AuthAndPrintAction_MainDisplay")))
        End With
        Return itemList
    End Function
    Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' When multi-edit is on, an entry with an empty value and an empty label is put first.
            ' The On, FaxOnly and Off entries then move down one index.
            If blnMultiEdit Then
                .Add(New CComboBoxListItem("", ""))
            End If
            ' The values On, FaxOnly and Off use the shared Permission, FaxOnly and Prohibition
            ' resources.
            .Add(New CComboBoxListItem("On", CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly")))
            .Add(New CComboBoxListItem("Off", CResource.GetResource("Prohibition")))
        End With
        Return itemList
    End Function
    ''' <summary>
    ''' 默认应用-认证
    ''' </summary>
    ''' <param name="objAuthSetting">认证模式</param>
    Public Shared Function GetDefaultAuthTypeItemList(ByVal objAuthSetting As CAuthMode) As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' Device is always the first entry. The second one depends on AuthType:
            ' "ExtentionServer", spelled as in the code, for DeviceAndExtServer, and "Server" for
            ' any other value.
            Select Case objAuthSetting.AuthType
                Case "DeviceAndExtServer"
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
                    .Add(New CComboBoxListItem("ExtentionServer", CResource.GetResource("DefaultAuthType_ExtentionServer")))
                Case Else
                    .Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device")))
                    .Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server")))
            End Select
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' 接続欄項目リスト作成
    ''' </summary>
    Public Shared Function GetConnectTypeItemList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' The values mix Boolean strings, "True" and "False", with the literal "UserSelect" as
            ' a third option.
            .Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("ConnectEnabled")))
            .Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("ConnectDisabled")))
            .Add(New CComboBoxListItem("UserSelect", CResource.GetResource("ConnectUserSelect")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' 機能･制限-認証中の制限機能-未認証ユーザー 認証中の制限機能 制限を受ける機能リストアイテム作成
    ''' </summary>
    Public Shared Function GetSelectLimitFunctionLoginItemList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' Off comes before On here, with the labels NotDemand and Demand.
            .Add(New CComboBoxListItem("Off", CResource.GetResource("NotDemand")))
            .Add(New CComboBoxListItem("On", CResource.GetResource("Demand")))
        End With
        Return itemList
    End Function

    ''' <summary>
    ''' 機能･制限-認証中の制限機能-未認証ユーザー-cstore機能許可チェック
    ''' </summary>
    Public Shared Function GetFunctionPermissionItemList() As ArrayList
        Dim itemList As New ArrayList
        With itemList
            ' There are two entries, "True" and "False". The False label reuses the
            ' CommonFuncTFBCombo_False resource from the True/BlackOnly/False list.
            .Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("Permission")))
            .Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False")))
        End With
        Return itemList
    End Function

End Class
End Namespace
