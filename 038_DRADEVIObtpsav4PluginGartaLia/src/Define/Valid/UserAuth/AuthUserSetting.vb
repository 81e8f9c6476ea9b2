' Validates one user-authentication entry against a definition object holding the allowed values
' for each of its fields. Valid compares the basic identity fields first. It then compares
' function limits, box and print quotas, colour sending and reference-licence settings, each
' through the inherited chkDefineItem. It stops at the first failure, stores the matching
' AUTH_USER_SETTING member in ErrorItem_AUTH_USER_SETTING and returns False. Beyond the definition
' checks, it rejects the reserved user names Public, BoxAdmin and Admin, and it checks print quota
' limits only when their LimitOn flag is true.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' Check validation of AUTH_USER_SETTING table
    ''' </summary>
    ''' <remarks>AUTH_USER_SETTING table</remarks>
    Public Class AuthUserSetting
        Inherits Define.Valid.Check.CommonCheck


        ''' <summary>
        ''' Check validation
        ''' </summary>
        ''' <param name="objCheckObject">object checking</param>
        ''' <param name="objDefObject">object containing defined value</param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        ''' C_FORMAT_BUNDLE_CHECK.__036/ K_FORMAT_BUNDLE_DATA_CHECK.__036
        Public Shared Function Valid(ByVal objCheckObject As CAuthUserSetting _
            , ByVal objDefObject As Define.Objects.Auth.CAuthUserSetting) As Boolean

            ' Top-level fields are checked first, then FunctionLimit, BoxNumberLimit, the three
            ' print blocks, ColorSend and ReferLicence; because the first failure ends the method,
            ' ErrorItem_AUTH_USER_SETTING holds only the earliest failing item.
            With objCheckObject

                'This table has domain_key; skip domain_key checking item.

                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.AuthNo, objDefObject.AuthNo) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.AuthNo
                    Return False

                End If
                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.UserType, objDefObject.UserType) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserType
                    Return False

                End If
                ' UserName must pass its definition check before the reserved-word test, so a name
                ' that breaks its format rule fails here without the USER_NAME_WORD status.
                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.UserName, objDefObject.UserName) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                    Return False

                End If

                ' An empty name skips the reserved-word test; in Visual Basic a Nothing string
                ' also compares equal to "", so Nothing skips it too.
                If Not .UserName = "" Then
                    ' Both sides are upper-cased, so the match ignores case: "admin" becomes
                    ' "ADMIN", equals "Admin".ToUpper and is rejected, while "Admin1" falls to
                    ' Case Else and validation continues.
                    Select Case .UserName.ToUpper
                        Case "Public".ToUpper, "BoxAdmin".ToUpper, "Admin".ToUpper
                            ' Only this failure path in the method also sets
                            ' Validater.ErrorStatus, here to USER_NAME_WORD; every other failure
                            ' sets just the error item.
                            Validater.ErrorStatus = Constant.ERR_STATUS.USER_NAME_WORD
                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.UserName
                            Return False
                        Case Else
                    End Select
                End If

                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Password, objDefObject.Password) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                    Return False

                End If
                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Address, objDefObject.Address) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Address
                    Return False

                End If
                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.TrackName, objDefObject.TrackName) Then

                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TrackName
                    Return False

                End If

                'Function Limit
                With .FunctionLimit

                    ' Each of the seven FunctionLimit flags is checked against its namesake in the
                    ' definition, in the order print, scan, print-send, copy, fax-send, box,
                    ' scan-to-USB.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnablePrint, objDefObject.FunctionLimit.EnablePrint) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrint
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableScan, objDefObject.FunctionLimit.EnableScan) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScan
                        Return False

                    End If
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnablePrintSend, objDefObject.FunctionLimit.EnablePrintSend) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnablePrintSend
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableCopy, objDefObject.FunctionLimit.EnableCopy) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableCopy
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableFaxSend, objDefObject.FunctionLimit.EnableFaxSend) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableFaxSend
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableBox, objDefObject.FunctionLimit.EnableBox) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableBox
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableScanToUsb, objDefObject.FunctionLimit.EnableScanToUsb) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.FunctionLimit_EnableScanToUsb
                        Return False

                    End If

                End With

                'BoxNumberLimit
                With .BoxNumberLimit

                    ' Unlike the print blocks below, BoxNumberLimit.Limit is checked whether
                    ' LimitOn is on or off.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_LimitOn
                        Return False

                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BoxNumberLimit_Limit
                        Return False

                    End If

                End With

                'TotalPrint
                With .TotalPrint

                    ' LimitOn is validated before the next step reads it, so the upper-casing
                    ' below only sees a value the definition has accepted.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_LimitOn
                        Return False

                    End If

                    ' Limit is checked only when LimitOn reads "true" in any case: "True" or
                    ' "TRUE" triggers the check, while "false" or any other accepted value skips
                    ' it and leaves Limit unchecked.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If
                End With

                'ColorPrint
                With .ColorPrint
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_LimitOn
                        Return False

                    End If

                    ' Same LimitOn-gated Limit check as TotalPrint; the Print value after it is
                    ' checked whether the limit is on or off.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Limit
                            Return False

                        End If
                    End If

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Print, objDefObject.ColorPrint.Print) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorPrint_Print
                        Return False

                    End If

                End With
                'BwPrint

                With .BwPrint

                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_LimitOn
                        Return False

                    End If

                    ' As for ColorPrint, Limit depends on LimitOn being "true" in any case, and
                    ' Print is checked afterwards either way.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Limit, objDefObject.BwPrint.Limit) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Limit
                            Return False

                        End If
                    End If
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Print, objDefObject.BwPrint.Print) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.BwPrint_Print
                        Return False

                    End If

                End With

                'ColorSend
                With .ColorSend

                    ' ColorSend has a single Send value with no LimitOn gating.
                    If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Send, objDefObject.ColorSend.Send) Then

                        ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ColorSend_Send
                        Return False

                    End If

                End With

                'ReferLicence
                With .ReferLicence

                    'ReferLevelSetting
                    With .ReferLevelSetting

                        ' ReferLevel is checked even when EnableReferLevel is off.
                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableReferLevel, objDefObject.ReferLicence.ReferLevelSetting.EnableReferLevel) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_EnableReferLevel
                            Return False

                        End If

                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.ReferLevel, objDefObject.ReferLicence.ReferLevelSetting.ReferLevel) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferLevelSetting_ReferLevel
                            Return False

                        End If

                    End With

                    'ReferGroupSetting
                    With .ReferGroupSetting

                        ' EnableReferGroup is checked, but the group list below is walked whatever
                        ' its value.
                        If Not Define.Valid.Check.CommonCheck.chkDefineItem(.EnableReferGroup, objDefObject.ReferLicence.ReferGroupSetting.EnableReferGroup) Then

                            ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_EnableReferGroup
                            Return False

                        End If

                        ' Every list entry is compared with the one ReferLicenceGroup definition,
                        ' so all groups share the same rules for ReferGroupNo and Enable; an empty
                        ' list gives Count - 1 = -1 and the loop body never runs.
                        With .ReferGroupList
                            For i As Integer = 0 To .Count - 1

                                ' The first entry with a failing ReferGroupNo or Enable ends the
                                ' loop and the method; the error item names the field but not the
                                ' index i.
                                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Item(i).ReferGroupNo, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.ReferGroupNo) Then

                                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
                                    Return False

                                End If

                                If Not Define.Valid.Check.CommonCheck.chkDefineItem(.Item(i).Enable, objDefObject.ReferLicence.ReferGroupSetting.ReferGroupList.ReferLicenceGroup.Enable) Then

                                    ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
                                    Return False

                                End If

                            Next

                        End With

                    End With

                End With
            End With

            ' Reached only when every field checked above, and every ReferGroupList entry, passed.
            Return True

        End Function

    End Class

End Namespace
