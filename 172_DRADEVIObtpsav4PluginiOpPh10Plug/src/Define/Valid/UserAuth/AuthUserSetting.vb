' Checks one authentication user's settings against a definition object before they are used. The
' checks run in a fixed order: identity fields, a reserved-name check, function limits, box and
' print limits, color send, and the reference level and group settings. Each item goes to the
' inherited chkDefineItem with its matching definition entry. The first failure is recorded in
' ErrorItem_AUTH_USER_SETTING and the method returns False, so later items are never examined. A
' limit value is checked only when its LimitOn flag reads true, and every entry of the reference
' group list is checked against one shared group definition.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' クラス:  Auth　アカウント認証ユーザー設定チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthUserSetting
        Inherits Check.CommonCheck

        ''' <summary>
        ''' Valid クラス:  Auth　アカウント認証ユーザー設定チェック
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objDefObject As Auth.CAuthUserSetting) As Boolean
            ' Loop counter for the reference group list near the end of the method.
            Dim index As Integer
            With objCheckObject
                '認証番号
                If Not chkDefineItem(.AuthNo, objDefObject.AuthNo) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.AuthNo
                    Return False
                End If
                'ユーザタイプ
                If Not chkDefineItem(.UserType, objDefObject.UserType) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserType
                    Return False
                End If
                'ユーザー名
                If Not chkDefineItem(.UserName, objDefObject.UserName) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                    Return False
                End If
                ' The reserved-name test runs only when a name is given, and only after the name
                ' has passed its definition check.
                If .UserName <> "" Then
                    Dim strUsername As String
                    'PublicName=Public,BoxAdminName=BoxAdmin,AdminName=Admin
                    strUsername = .UserName.ToUpper
                    ' Both sides are upper-cased, so the match ignores case. For example,
                    ' "boxadmin" becomes "BOXADMIN" and is rejected, while "Admin1" passes. Or
                    ' evaluates all three comparisons, but the result is the same as with
                    ' short-circuit evaluation.
                    If strUsername = "Public".ToUpper Or strUsername = "BoxAdmin".ToUpper _
                        Or strUsername = "Admin".ToUpper Then

                        ' Unlike the other failures, this path also sets ErrorStatus to
                        ' USER_NAME_WORD, so a caller can tell a reserved name apart from a failed
                        ' definition check. Both set ErrorItem_AUTH_USER_SETTING to UserName.
                        ErrorStatus = ERR_STATUS.USER_NAME_WORD
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                        Return False
                    End If
                End If

                'パスワード
                If Not chkDefineItem(.Password, objDefObject.Password) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                    Return False
                End If
                'メールアドレス
                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Address
                    Return False
                End If
                'トラック名
                If Not chkDefineItem(.TrackName, objDefObject.TrackName) Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TrackName
                    Return False
                End If
                '機能制限情報
                With .FunctionLimit

                    ' All seven function limit flags are checked in order, from print to scan to
                    ' USB.
                    If Not chkDefineItem(.EnablePrint, objDefObject.FunctionLimit.EnablePrint) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrint
                        Return False
                    End If
                    If Not chkDefineItem(.EnableScan, objDefObject.FunctionLimit.EnableScan) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScan
                        Return False
                    End If
                    If Not chkDefineItem(.EnablePrintSend, objDefObject.FunctionLimit.EnablePrintSend) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrintSend
                        Return False
                    End If
                    If Not chkDefineItem(.EnableCopy, objDefObject.FunctionLimit.EnableCopy) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableCopy
                        Return False
                    End If
                    If Not chkDefineItem(.EnableFaxSend, objDefObject.FunctionLimit.EnableFaxSend) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableFaxSend
                        Return False
                    End If
                    If Not chkDefineItem(.EnableBox, objDefObject.FunctionLimit.EnableBox) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableBox
                        Return False
                    End If
                    If Not chkDefineItem(.EnableScanToUsb, objDefObject.FunctionLimit.EnableScanToUsb) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScanToUsb
                        Return False
                    End If
                End With

                '個人BOX所有数制限
                With .BoxNumberLimit
                    ' Box limit values are checked whatever LimitOn is, unlike the print limits
                    ' below.
                    If Not chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_LimitOn
                        Return False
                    End If

                    If Not chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_Limit
                        Return False
                    End If
                End With

                '枚数制限
                With .TotalPrint
                    ' LimitOn is checked first, so the ToUpper comparison below only ever sees a
                    ' value that passed its own definition check.
                    If Not chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_LimitOn
                        Return False
                    End If

                    'リミットがオン(true)の時のみ、範囲チェックを行う
                    If .LimitOn.ToUpper() = "true".ToUpper Then
                        If Not chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If
                End With


                'カラープリント
                With .ColorPrint
                    If Not chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_LimitOn
                        Return False
                    End If

                    'リミットがオン(true)の時のみ、範囲チェックを行う
                    If .LimitOn.ToUpper() = "true".ToUpper Then
                        ' Same rule as for the total print limit: the color limit is checked only
                        ' when LimitOn reads true.
                        If Not chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Limit
                            Return False
                        End If
                    End If

                    ' The Print value is checked whether or not the limit is on.
                    If Not chkDefineItem(.Print, objDefObject.ColorPrint.Print) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Print
                        Return False
                    End If
                End With

                '白黒プリント
                With .BwPrint
                    If Not chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_LimitOn
                        Return False
                    End If

                    'リミットがオン(true)の時のみ、範囲チェックを行う
                    If .LimitOn.ToUpper() = "true".ToUpper Then
                        ' The black-and-white limit follows the same true-only rule as the color
                        ' limit above.
                        If Not chkDefineItem(.Limit, objDefObject.BwPrint.Limit) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Limit
                            Return False
                        End If
                    End If


                    ' As with color, the Print value is checked regardless of LimitOn.
                    If Not chkDefineItem(.Print, objDefObject.BwPrint.Print) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Print
                        Return False
                    End If
                End With

                'カラー送信
                With .ColorSend
                    ' Color send has no on/off flag; only its Send value is checked.
                    If Not chkDefineItem(.Send, objDefObject.ColorSend.Send) Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorSend_Send
                        Return False
                    End If
                End With

                '参照レベル/権限
                With .ReferLicence
                    With .ReferLevelSetting
                        ' Both the level flag and the level value are checked unconditionally;
                        ' ReferLevel is checked even when EnableReferLevel is off.
                        If Not chkDefineItem(.EnableReferLevel, objDefObject.ReferLicence.ReferLevelSetting.EnableReferLevel) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_EnableReferLevel
                            Return False
                        End If
                        If Not chkDefineItem(.ReferLevel, objDefObject.ReferLicence.ReferLevelSetting.ReferLevel) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_ReferLevel
                            Return False
                        End If

                    End With
                    With .ReferGroupSetting


                        ' The group flag is checked before the list, and the list entries are
                        ' checked whether the flag is on or off.
                        If Not chkDefineItem(.EnableReferGroup, objDefObject.ReferLicence.ReferGroupSetting.EnableReferGroup) Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_EnableReferGroup
                            Return False
                        End If

                        ' チェックメソッドをオブジェクトにより変更
                        With .ReferGroupList
                            ' With an empty list, the bounds are 0 To -1, so the loop body never
                            ' runs and the group checks pass.
                            For index = 0 To .Count - 1
                                ' 備考）
                                ' 　チェックはすべてのデータに対して行われ、
                                ' ３件データが存在する場合、チェックは３件に対して行われる。
                                ' index で認証番号を持っているグループと持っていないグループがあるのは問題だが、
                                ' DeviceGet によりそれは考慮された上で DeviceSet が行われるので、ここでの対応は無し
                                If Not chkDefineItem(.Item(index).ReferGroupNo, _
                                        objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo) Then
                                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
                                    Return False
                                End If
                                ' Within one entry, ReferGroupNo is checked before Enable, so an
                                ' entry failing both reports ReferGroupNo.
                                If Not chkDefineItem(.Item(index).Enable, _
                                        objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable) Then
                                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
                                    Return False
                                End If
                            Next
                        End With

                    End With
                End With


            End With


            ' Reached only when every check above has passed. ErrorItem_AUTH_USER_SETTING is not
            ' reset here.
            Return True
        End Function 'Valid


    End Class

End Namespace
