' Validates one user entry of the device's authentication user list against its definition object.
' Valid compares the fields group by group through the inherited chkDefineItem in a fixed order.
' The first failure stores an AUTH_USER_SETTING code in ErrorItem_AUTH_USER_SETTING and returns
' False, and True means every check passed. Beyond the plain comparisons, it also rejects reserved
' login names and checks job-count limits only when their switch is on. It compares every entry of
' the reference group list against one shared group definition.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant.Fixed

Namespace Define.Valid.UserAuth
#Region "ユーザー情報設定"
    ''' <summary>
    ''' ユーザー認証（ユーザー情報設定）定義値DataObject
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthUserSetting
        Inherits CommonCheck
        ''' <summary>
        ''' 検査対象項目値と定義値の比較を行う
        ''' </summary>
        ''' <param name="objCheckObject">検査対象値</param>
        ''' <param name="objDefObject">定義値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Valid( _
                ByVal objCheckObject As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByVal objDefObject As Plugin.AmrPh10Plugin.Define.Objects.Auth.CAuthUserSetting) As Boolean

            ' Each failure returns immediately, so only the first failing field is reported;
            ' moving a block changes which code the caller sees when several fields are bad.
            With objCheckObject

                ' 認証No
                If chkDefineItem(.AuthNo, objDefObject.AuthNo) = False Then
                    ' chkDefineItem receives the device value first and the definition value
                    ' second in every check of this method.
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.AuthNo
                    Return False
                End If
                ' ユーザー種別
                If chkDefineItem(.UserType, objDefObject.UserType) = False Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserType
                    Return False
                End If
                ' ログインユーザー名
                If chkDefineItem(.UserName, objDefObject.UserName) = False Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                    Return False
                End If
                ' The reserved-name test runs only after UserName has passed its definition check;
                ' VB compares Nothing as equal to an empty string, so a Nothing name skips the
                ' Select and never reaches ToUpper.
                If .UserName <> "" Then
                    ' Both sides are uppercased, which makes the match case-insensitive: for
                    ' example, "admin" becomes "ADMIN" and matches the third case, while "Admin1"
                    ' matches none and passes.
                    Select Case .UserName.ToUpper
                        Case "Public".ToUpper, _
                              "BoxAdmin".ToUpper, _
                              "Admin".ToUpper
                            ' Only this failure assigns ErrorStatus in this method; it is set to
                            ' USER_NAME_WORD before the UserName code is recorded.
                            ErrorStatus = Constant.Fixed.ERR_STATUS.USER_NAME_WORD
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                            Return False
                    End Select
                End If
                ' ログインパスワード
                If chkDefineItem(.Password, objDefObject.Password) = False Then
                    ' Password, Address and TrackName are compared only after the name has cleared
                    ' both of its checks.
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                    Return False
                End If
                ' アドレス
                If chkDefineItem(.Address, objDefObject.Address) = False Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Address
                    Return False
                End If
                ' トラック電文字
                If chkDefineItem(.TrackName, objDefObject.TrackName) = False Then
                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TrackName
                    Return False
                End If
                ' 利用機能制限設定
                With .FunctionLimit
                    ' プリント可能
                    If chkDefineItem(.EnablePrint, objDefObject.FunctionLimit.EnablePrint) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrint
                        Return False
                    End If
                    ' スキャン可能
                    If chkDefineItem(.EnableScan, objDefObject.FunctionLimit.EnableScan) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScan
                        Return False
                    End If
                    '   プリント可能
                    If chkDefineItem(.EnablePrintSend, objDefObject.FunctionLimit.EnablePrintSend) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrintSend
                        Return False
                    End If
                    ' コピー利用可能
                    If chkDefineItem(.EnableCopy, objDefObject.FunctionLimit.EnableCopy) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableCopy
                        Return False
                    End If
                    ' FAX送信可能
                    If chkDefineItem(.EnableFaxSend, objDefObject.FunctionLimit.EnableFaxSend) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableFaxSend
                        Return False
                    End If
                    ' BOX利用可能
                    If chkDefineItem(.EnableBox, objDefObject.FunctionLimit.EnableBox) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableBox
                        Return False
                    End If
                    ' 外部メモリへのスキャン有効化
                    If chkDefineItem(.EnableScanToUsb, objDefObject.FunctionLimit.EnableScanToUsb) = False Then
                        ' EnableScanToUsb is the last function flag, and here the definition field
                        ' has the same name as the device field.
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScanToUsb
                        Return False
                    End If
                End With

                ' ユーザーBOX数制限
                With .BoxNumberLimit
                    ' Both LimitOn and Limit of BoxNumberLimit are always compared, whether or not
                    ' the limit is switched on, unlike the job-count groups below.
                    If chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_LimitOn
                        Return False
                    End If
                    If chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_Limit
                        Return False
                    End If
                End With

                ' ジョブ回数制限（印刷累計回数）
                With .TotalPrint
                    ' LimitOn is compared before it decides whether Limit is checked, so an
                    ' invalid switch value fails here first.
                    If chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_LimitOn
                        Return False
                    End If
                    ' 【ＷＳ独自仕様】トータル回数制限がONの場合、
                    ' 機能制限がONの際のみ項目をチェックする。
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        ' Limit is compared only when LimitOn reads "true" in any letter case,
                        ' such as "True" or "TRUE"; any other value, such as "false", leaves Limit
                        ' unchecked even if it would fail its definition.
                        If chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If
                End With

                ' ジョブ回数制限（カラー印刷）
                With .ColorPrint
                    If chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_LimitOn
                        Return False
                    End If
                    ' 【ＷＳ独自仕様】カラー印刷制限がONの場合、
                    ' 機能制限がONの際のみ項目をチェックする。
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        ' Same rule as TotalPrint: the color limit count is compared only when
                        ' LimitOn is "true", ignoring case.
                        If chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Limit
                            Return False
                        End If
                    End If
                    ' Print is compared whatever LimitOn holds, so it is checked even when the
                    ' color limit is off.
                    If chkDefineItem(.Print, objDefObject.ColorPrint.Print) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Print
                        Return False
                    End If
                End With

                ' ジョブ回数制限（白黒印刷）
                With .BwPrint
                    If chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_LimitOn
                        Return False
                    End If
                    ' 【ＷＳ独自仕様】黒白印刷制限がONの場合、
                    ' 機能制限がONの際のみ項目をチェックする。
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        ' The black-and-white limit follows the same case-insensitive "true" rule
                        ' as the two groups above.
                        If chkDefineItem(.Limit, objDefObject.BwPrint.Limit) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Limit
                            Return False
                        End If
                    End If
                    ' As with ColorPrint, Print is checked regardless of the limit switch.
                    If chkDefineItem(.Print, objDefObject.BwPrint.Print) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Print
                        Return False
                    End If
                End With

                ' 送信可能先カラー設定
                With .ColorSend
                    If chkDefineItem(.Send, objDefObject.ColorSend.Send) = False Then
                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorSend_Send
                        Return False
                    End If
                End With
                ' 参照可能ライセンス設定
                With .ReferLicence
                    ' レベル設定
                    With .ReferLevelSetting
                        ' The level switch and the level value are both compared unconditionally,
                        ' with no dependency between them.
                        If chkDefineItem(.EnableReferLevel, objDefObject.ReferLicence.ReferLevelSetting.EnableReferLevel) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_EnableReferLevel
                            Return False
                        End If
                        If chkDefineItem(.ReferLevel, objDefObject.ReferLicence.ReferLevelSetting.ReferLevel) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_ReferLevel
                            Return False
                        End If
                    End With
                    ' グループ設定
                    With .ReferGroupSetting
                        ' EnableReferGroup is compared before the list, so a bad switch is
                        ' reported even when every list entry is valid.
                        If chkDefineItem(.EnableReferGroup, objDefObject.ReferLicence.ReferGroupSetting.EnableReferGroup) = False Then
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_EnableReferGroup
                            Return False
                        End If
                        ' An empty ReferGroupList gives Count - 1 = -1, so the loop body never
                        ' runs and the list passes; with three entries, indexes 0 to 2 are checked
                        ' in order.
                        For i As Integer = 0 To .ReferGroupList.Count - 1
                            ' Every entry is compared with the same single ReferLicenceGroup in
                            ' the definition, not a per-index one, and only the item code is
                            ' recorded, not the failing index.
                            If chkDefineItem(.ReferGroupList.Item(i).ReferGroupNo, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo) = False Then
                                ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
                                Return False
                            End If
                            ' For each entry, ReferGroupNo is checked before Enable, so an entry
                            ' that fails both is reported under ReferGroupNo.
                            If chkDefineItem(.ReferGroupList.Item(i).Enable, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable) = False Then
                                ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
                                Return False
                            End If
                        Next
                    End With
                End With
            End With

            ' Reached only when every field, every switched-on limit and every group entry has
            ' passed.
            Return True
        End Function
    End Class	'　　AuthUserSetting
#End Region
End Namespace
