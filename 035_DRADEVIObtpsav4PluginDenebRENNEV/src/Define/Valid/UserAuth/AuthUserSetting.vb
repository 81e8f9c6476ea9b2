' Validates one authentication-user record against a definition object field by field. Each pair
' of values goes to the inherited chkDefineItem, and checking stops at the first value it rejects.
' On failure, the failing field is recorded in the shared Validater.ErrorItem_AUTH_USER_SETTING
' and False is returned; True means every checked field passed. The checks run in a fixed order:
' identity fields, password and contact data, function limits, print counters, colour send and
' referral licences. So the recorded item is always the earliest failing one. Besides the
' definition rules, reserved user names are rejected, and print limit values are checked only when
' their limit switch is on.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace Define.Valid.UserAuth
    ''' <summary>
    ''' Holds only the shared Valid function; the comparison helper chkDefineItem comes from the
    ''' CommonCheck base class.
    ''' </summary>
    Public Class AuthUserSetting
        Inherits Define.Valid.Check.CommonCheck

        ''' <summary>
        '''     認証ユーザーのデフォルト値をチェック
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As CAuthUserSetting, ByVal objDefObject As Define.Objects.Auth.CAuthUserSetting) As Boolean

            With objCheckObject
                ' The first three fields form one If chain, so an AuthNo failure hides any problem
                ' in UserType or UserName.
                If Not chkDefineItem(.AuthNo, objDefObject.AuthNo) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.AuthNo
                    Return False

                ElseIf Not chkDefineItem(.UserType, objDefObject.UserType) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.UserType
                    Return False

                ElseIf Not chkDefineItem(.UserName, objDefObject.UserName) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.UserName
                    Return False

                Else
                    ' Reached only after UserName passes its definition check, and an empty name
                    ' skips the reserved-word test. Both sides are upper-cased, so "admin",
                    ' "ADMIN" and "Admin" are all rejected.
                    If .UserName <> "" Then
                        Select Case .UserName.ToUpper
                            Case "Public".ToUpper, "BoxAdmin".ToUpper, "Admin".ToUpper
                                ' Unlike the other failures, this one also sets
                                ' Validater.ErrorStatus, so the caller can tell a reserved word
                                ' apart from a definition mismatch on the same UserName item.
                                Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.USER_NAME_WORD
                                Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.UserName
                                Return False
                        End Select
                    End If

                End If

                ' This second chain runs once the first has passed: the reserved-word branch
                ' either returned or fell through to here.
                If Not chkDefineItem(.Password, objDefObject.Password) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.Password
                    Return False

                ElseIf Not chkDefineItem(.PINCode, objDefObject.PINCode) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.PINCode
                    Return False

                ElseIf Not chkDefineItem(.Address, objDefObject.Address) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.Address
                    Return False

                ElseIf Not chkDefineItem(.TrackName, objDefObject.TrackName) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.TrackName
                    Return False

                Else
                    ' The function limit flags are checked in a fixed order; the first rejected
                    ' flag is reported, and later flags are not examined.
                    With .FunctionLimit
                        If Not chkDefineItem(.EnablePrint, objDefObject.FunctionLimit.EnablePrint) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnablePrint
                            Return False

                        ElseIf Not chkDefineItem(.EnableScan, objDefObject.FunctionLimit.EnableScan) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableScan
                            Return False

                        ElseIf Not chkDefineItem(.EnablePrintSend, objDefObject.FunctionLimit.EnablePrintSend) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnablePrintSend
                            Return False

                        ElseIf Not chkDefineItem(.EnableCopy, objDefObject.FunctionLimit.EnableCopy) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableCopy
                            Return False

                        ElseIf Not chkDefineItem(.EnableFaxSend, objDefObject.FunctionLimit.EnableFaxSend) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableFaxSend
                            Return False

                        ElseIf Not chkDefineItem(.EnableBox, objDefObject.FunctionLimit.EnableBox) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableBox
                            Return False

                        ElseIf Not chkDefineItem(.EnableScanToUsb, objDefObject.FunctionLimit.EnableScanToUsb) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.FunctionLimit_EnableScanToUsb
                            Return False

                        End If
                    End With

                    ' For the box number limit, both LimitOn and Limit are checked
                    ' unconditionally, unlike the print counters below.
                    With .BoxNumberLimit
                        If Not chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.BoxNumberLimit_LimitOn
                            Return False

                        ElseIf Not chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.BoxNumberLimit_Limit
                            Return False

                        End If
                    End With

                    ' Each print counter section starts with LimitOn, and its value decides
                    ' whether Limit is examined at all.
                    With .TotalPrint
                        If Not chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.TotalPrint_LimitOn
                            Return False

                        ' Limit is validated only when LimitOn reads "true" in any letter case.
                        ' For example, "TRUE" triggers the check, while "false" or any other text
                        ' skips it, so a switched-off limit may hold any value.
                        ElseIf .LimitOn.ToUpper = "true".ToUpper AndAlso Not chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.TotalPrint_Limit
                            Return False

                        End If
                    End With

                    With .ColorPrint
                        If Not chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ColorPrint_LimitOn
                            Return False

                        ' Same conditional rule as TotalPrint. Print is still checked afterwards
                        ' whether or not the limit is on, provided the earlier checks passed.
                        ElseIf .LimitOn.ToUpper = "true".ToUpper AndAlso Not chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ColorPrint_Limit
                            Return False

                        ElseIf Not chkDefineItem(.Print, objDefObject.ColorPrint.Print) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ColorPrint_Print
                            Return False

                        End If
                    End With

                    With .BwPrint
                        If Not chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.BwPrint_LimitOn
                            Return False

                        ' Mirrors the ColorPrint block for the black-and-white counters.
                        ElseIf .LimitOn.ToUpper = "true".ToUpper AndAlso Not chkDefineItem(.Limit, objDefObject.BwPrint.Limit) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.BwPrint_Limit
                            Return False

                        ElseIf Not chkDefineItem(.Print, objDefObject.BwPrint.Print) Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.BwPrint_Print
                            Return False

                        End If
                    End With

                    ' Only the Send member of ColorSend is checked, and the referral licence block
                    ' runs only when it passes.
                    If Not chkDefineItem(.ColorSend.Send, objDefObject.ColorSend.Send) Then
                        Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ColorSend_Send
                        Return False

                    Else
                        With .ReferLicence
                            With .ReferLevelSetting
                                If Not chkDefineItem(.EnableReferLevel, objDefObject.ReferLicence.ReferLevelSetting.EnableReferLevel) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_EnableReferLevel
                                    Return False

                                ElseIf Not chkDefineItem(.ReferLevel, objDefObject.ReferLicence.ReferLevelSetting.ReferLevel) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_ReferLevel
                                    Return False

                                End If
                            End With

                            With .ReferGroupSetting
                                If Not chkDefineItem(.EnableReferGroup, objDefObject.ReferLicence.ReferGroupSetting.EnableReferGroup) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_EnableReferGroup
                                    Return False

                                Else
                                    ' Every entry in the group list is compared against the single
                                    ' ReferLicenceGroup template in the definition, so all entries
                                    ' share one rule set. An empty list passes with no checks. The
                                    ' loop stops at the first bad entry, but the recorded item
                                    ' names the field, not the entry index.
                                    With .ReferGroupList
                                        For i As Integer = 0 To .Count - 1
                                            If Not chkDefineItem(.Item(i).ReferGroupNo, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo) Then
                                                Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
                                                Return False

                                            ElseIf Not chkDefineItem(.Item(i).Enable, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable) Then
                                                Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
                                                Return False

                                            End If
                                        Next i

                                    End With
                                End If
                            End With
                        End With
                    End If
                End If

            End With

            ' Reached only when no check above returned False.
            Return True

        End Function

    End Class
End Namespace
