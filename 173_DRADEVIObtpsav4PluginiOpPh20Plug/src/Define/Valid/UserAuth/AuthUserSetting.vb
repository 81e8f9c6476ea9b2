' Validates one user's authentication record against a definition object, checking identity
' fields, function limits, box and usage limits, and viewing licences in a fixed order. Each value
' is passed with its definition entry to chkDefineItem. On the first failure, the constant naming
' that field goes into ErrorItem_AUTH_USER_SETTING and the method returns False, so later fields
' are never examined. Beyond the definition checks, the code adds a reserved-name rule for the
' user name and makes each print limit count depend on its on/off flag. It also applies one shared
' definition entry to every element of the viewing group list.
Option Strict Off
Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' Holds no state of its own apart from the error values it writes. After a False result,
    ''' callers read ErrorItem_AUTH_USER_SETTING, and for reserved names also ErrorStatus.
    ''' </summary>
    Public Class AuthUserSetting
        Inherits Check.CommonCheck
        '-------------------------------------------------------------------------------
        '	<summary>
        '   ユーザー認証情報のデータをチェックする
        '	</summary>
        '	<param name="objCheckObject">チェック対象オブジェクト</param>
        '	<param name="objDefObject">定義ファイルオブジェクト</param>
        '	<returns>
        '   True    ：正常
        '   False   ：異常
        '	</returns>
        '-------------------------------------------------------------------------------
        Public Shared Function Valid( _
            ByVal objCheckObject As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal objDefObject As Objects.Auth.CAuthUserSetting _
            ) As Boolean
            ' The order of the checks below decides which item is reported when several fields are
            ' invalid, so moving a block changes the reported error.
            With objCheckObject
                '' 認証番号登録数
                If (Not chkDefineItem(.AuthNo, objDefObject.AuthNo)) Then
                    ' AuthNo is checked first, so its failure takes precedence over every other
                    ' failing field.
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.AuthNo
                    Return False
                End If
                '' ユーザー登録種別
                If (Not chkDefineItem(.UserType, objDefObject.UserType)) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.UserType
                    Return False
                End If
                '' ユーザー名
                If (Not chkDefineItem(.UserName, objDefObject.UserName)) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.UserName
                    Return False
                End If
                '' ユーザー名に予約語が指定された場合、エラーとする。
                If (.UserName <> "") Then
                    ' Uppercasing both sides makes the match case-insensitive: "admin", "ADMIN"
                    ' and "Admin" are all rejected. "Admin1" or "Administrator" pass because the
                    ' whole name must equal a reserved word. The preceding <> "" guard also skips
                    ' a Nothing name, since VB string comparison treats Nothing as empty.
                    Select Case .UserName.ToUpper()
                        Case "Public".ToUpper(), "BoxAdmin".ToUpper(), "Admin".ToUpper()
                            ' Unlike the other failures here, this path sets ErrorStatus itself to
                            ' USER_NAME_WORD, letting the caller tell a reserved name apart from a
                            ' name the definition rejects. It runs only after chkDefineItem has
                            ' already accepted the name.
                            ErrorStatus = Constant.Fixed.ERR_STATUS.USER_NAME_WORD
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.UserName
                            Return (False)
                    End Select
                End If

                '' パスワード入力必要/不要（パスワード設定の有り無し）
                If (Not chkDefineItem(.Password, objDefObject.Password)) Then
                    ' The password value is validated only through the definition entry; nothing
                    ' else in this method inspects it.
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.Password
                    Return False
                End If
                '' 主所属
                If (Not chkDefineItem(.Address, objDefObject.Address)) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.Address
                    Return False
                End If
                '' カード認証
                If (Not chkDefineItem(.TrackName, objDefObject.TrackName)) Then
                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.TrackName
                    Return False
                End If
                '' 機能制限
                With .FunctionLimit
                    '' プリント
                    If (Not chkDefineItem(.EnablePrint, objDefObject.FunctionLimit.EnablePrint)) Then
                        ' The FunctionLimit flags are checked in the order print, scan,
                        ' print-send, copy, fax, box, USB scan. Each is compared against the
                        ' same-named definition entry.
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnablePrint
                        Return False
                    End If
                    '' スキャン
                    If (Not chkDefineItem(.EnableScan, objDefObject.FunctionLimit.EnableScan)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableScan
                        Return False
                    End If
                    '' プリントセンドジョブの保存
                    If (Not chkDefineItem(.EnablePrintSend, objDefObject.FunctionLimit.EnablePrintSend)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnablePrintSend
                        Return False
                    End If
                    '' コピー
                    If (Not chkDefineItem(.EnableCopy, objDefObject.FunctionLimit.EnableCopy)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableCopy
                        Return False
                    End If
                    '' ファクス
                    If (Not chkDefineItem(.EnableFaxSend, objDefObject.FunctionLimit.EnableFaxSend)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableFaxSend
                        Return False
                    End If
                    '' ボックス
                    If (Not chkDefineItem(.EnableBox, objDefObject.FunctionLimit.EnableBox)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableBox
                        Return False
                    End If
                    '' USBへのスキャン送信(PageScopeWebConnectionの設定)
                    If (Not chkDefineItem(.EnableScanToUsb, objDefObject.FunctionLimit.EnableScanToUsb)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableScanToUsb
                        Return False
                    End If
                End With
                '' ボックス番号制限
                With .BoxNumberLimit
                    '' 制限
                    If (Not chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn)) Then
                        ' For box numbers, LimitOn and Limit are both always checked. Unlike the
                        ' print limits below, Limit here does not depend on LimitOn.
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BoxNumberLimit_LimitOn
                        Return False
                    End If
                    '' 制限数
                    If (Not chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BoxNumberLimit_Limit
                        Return False
                    End If
                End With
                '' 使用制限
                With .TotalPrint
                    '' 制限
                    If (Not chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.TotalPrint_LimitOn
                        Return False
                    End If
                    ' The count is checked only when LimitOn reads "true" in any letter case, e.g.
                    ' "True" or "TRUE". For "false", "1" or an empty string, the Limit value is
                    ' not validated at all, even if it is out of range.
                    If .LimitOn.ToUpper() = "true".ToUpper() Then
                        '' 制限枚数
                        If (Not chkDefineItem(.Limit, objDefObject.TotalPrint.Limit)) Then
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If

                End With
                '' 使用制限(カラー印刷)
                With .ColorPrint
                    '' 制限
                    If (Not chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ColorPrint_LimitOn
                        Return False
                    End If

                    ' Same rule as the total print limit: Limit is validated only when LimitOn is
                    ' "true", ignoring case.
                    If .LimitOn.ToUpper() = "true".ToUpper() Then
                        '' 制限枚数
                        If (Not chkDefineItem(.Limit, objDefObject.ColorPrint.Limit)) Then
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ColorPrint_Limit
                            Return False
                        End If
                    End If

                    '' 印刷枚数
                    If (Not chkDefineItem(.Print, objDefObject.ColorPrint.Print)) Then
                        ' The printed count is validated whatever LimitOn holds, so a colour
                        ' record with its limit switched off still needs a Print value the
                        ' definition accepts.
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ColorPrint_Print
                        Return False
                    End If
                End With
                '' 使用制限(白黒印刷)
                With .BwPrint
                    '' 制限
                    If (Not chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn)) Then
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BwPrint_LimitOn
                        Return False
                    End If
                    ' As with colour, the black-and-white Limit is validated only when LimitOn is
                    ' "true", ignoring case.
                    If .LimitOn.ToUpper() = "true".ToUpper() Then
                        '' 制限枚数
                        If (Not chkDefineItem(.Limit, objDefObject.BwPrint.Limit)) Then
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BwPrint_Limit
                            Return False
                        End If
                    End If

                    '' 印字枚数
                    If (Not chkDefineItem(.Print, objDefObject.BwPrint.Print)) Then
                        ' As with colour, the black-and-white printed count is checked regardless
                        ' of LimitOn.
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.BwPrint_Print
                        Return False
                    End If
                End With
                '' 使用制限(フルカラー送信)
                With .ColorSend
                    '' 送信数
                    If (Not chkDefineItem(.Send, objDefObject.ColorSend.Send)) Then
                        ' ColorSend has no on/off flag in this check; only the send count is
                        ' compared against the definition.
                        ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ColorSend_Send
                        Return False
                    End If
                End With
                '' 閲覧使用制限
                With .ReferLicence
                    '' 閲覧レベル
                    With .ReferLevelSetting
                        '' 閲覧レベルの設定を行う
                        If (Not chkDefineItem(.EnableReferLevel, objDefObject.ReferLicence.ReferLevelSetting.EnableReferLevel)) Then
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_EnableReferLevel
                            Return False
                        End If
                        '' 閲覧レベル
                        If (Not chkDefineItem(.ReferLevel, objDefObject.ReferLicence.ReferLevelSetting.ReferLevel)) Then
                            ' ReferLevel is checked even when EnableReferLevel is off, so the
                            ' level must satisfy the definition in both states.
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_ReferLevel
                            Return False
                        End If
                    End With
                    '' 部門別の設定
                    With .ReferGroupSetting
                        '' 部門別の設定
                        If (Not chkDefineItem(.EnableReferGroup, objDefObject.ReferLicence.ReferGroupSetting.EnableReferGroup)) Then
                            ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_EnableReferGroup
                            Return False
                        End If
                        '' 閲覧レベル
                        With .ReferGroupList
                            ' The group list is walked whether or not EnableReferGroup is on. With
                            ' an empty list, the loop 0 To -1 runs no iterations and nothing is
                            ' checked. With three groups, indices 0, 1 and 2 are each tested, and
                            ' the first failing one stops the method.
                            Dim i As Integer

                            '' グループの件数分、ループを行う
                            For i = 0 To .Count - 1

                                '' 閲覧可能なグループのグループ番号
                                If (Not chkDefineItem(.Item(i).ReferGroupNo, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo)) Then
                                    ' Every element is tested against the single ReferLicenceGroup
                                    ' definition entry. The reported item does not say which index
                                    ' failed.
                                    ErrorItem_AUTH_USER_SETTING = _
                                        Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
                                    Return False
                                End If

                                '' 閲覧レベル
                                If (Not chkDefineItem(.Item(i).Enable, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable)) Then
                                    ' Within one element, the group number is checked before
                                    ' Enable, so a bad number is reported ahead of a bad Enable
                                    ' flag.
                                    ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
                                    Return False
                                End If
                            Next
                        End With
                    End With
                End With

            End With
            ' Reached only when every applicable field, including every group entry, passed.
            ' ErrorItem_AUTH_USER_SETTING and ErrorStatus are left as they were before the call.
            Return True

        End Function

    End Class

End Namespace
