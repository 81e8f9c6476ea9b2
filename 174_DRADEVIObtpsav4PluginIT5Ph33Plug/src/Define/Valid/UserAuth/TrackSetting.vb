' Validates one track setting field by field against its definition objects, stopping at the first
' field that fails and recording which one in Validater.ErrorItem_TRACK_SETTING. Each value is
' passed with its definition to the inherited chkDefineItem. The authentication setting's
' TrackMode.TrackType chooses the identity checks: password mode checks TrackPassword and
' TrackInfo, while any other mode checks TrackName, rejects reserved names and then checks
' TrackPassword. The print, send and box-number limit groups are then checked in a fixed order.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Auth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Namespace Define.Valid.UserAuth
    Public Class TrackSetting : Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' Returns True only when every applicable field passes. On the first failure it sets the
        ''' error item and returns False. Some Necessary flags on objDefObject are changed during
        ''' the call and set back before it returns, so the definition object ends in the state it
        ''' had on entry.
        ''' </summary>
        Public Shared Function Valid(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, _
                                     ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, _
                                     ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Auth.CTrackSetting) As Boolean
            ' Holds a definition's original Necessary flag while it is forced to True, so it can
            ' be put back on both the pass and the fail path.
            Dim BOOLDefineNecessary As Boolean

            With objCheckObject
                If chkDefineItem(.TrackID, objDefObject.TrackID) = False Then
                    ' The TrackID check runs before the mode-dependent checks, so it is the first
                    ' error reported.
                    Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackID
                    Return False
                End If

                ' This is a case-sensitive comparison. A TrackType of "password" or any other
                ' value takes the Else branch.
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    BOOLDefineNecessary = objDefObject.TrackPassword.Necessary
                    ' In password mode the password counts as necessary whatever the definition
                    ' says. The original flag is restored right after the check.
                    objDefObject.TrackPassword.Necessary = True
                    If chkDefineItem(.TrackPassword, objDefObject.TrackPassword) = False Then
                        objDefObject.TrackPassword.Necessary = BOOLDefineNecessary
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                        Return False
                    End If
                    objDefObject.TrackPassword.Necessary = BOOLDefineNecessary

                    BOOLDefineNecessary = objDefObject.TrackInfo.Necessary
                    ' TrackInfo is likewise made necessary only for this check. It is restored on
                    ' both outcomes.
                    objDefObject.TrackInfo.Necessary = True
                    If chkDefineItem(.TrackInfo, objDefObject.TrackInfo) = False Then
                        objDefObject.TrackInfo.Necessary = BOOLDefineNecessary
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackInfo
                        Return False
                    End If
                    objDefObject.TrackInfo.Necessary = BOOLDefineNecessary
                Else
                    BOOLDefineNecessary = objDefObject.TrackName.Necessary
                    ' Outside password mode the track name is made necessary for the check, then
                    ' restored.
                    objDefObject.TrackName.Necessary = True
                    If chkDefineItem(.TrackName, objDefObject.TrackName) = False Then
                        objDefObject.TrackName.Necessary = BOOLDefineNecessary
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                        Return False
                    End If
                    objDefObject.TrackName.Necessary = BOOLDefineNecessary

                    ' An empty name skips the reserved-word test. The test upper-cases both sides,
                    ' so "admin", "Admin" and "ADMIN" are all rejected.
                    If .TrackName <> "" Then
                        Select Case .TrackName.ToUpper
                            Case "Public".ToUpper
                                ' Public and BoxAdmin jump into the Admin case body, so all three
                                ' reserved names report the same error.
                                GoTo Bad_Japanese_Reserve
                            Case "BoxAdmin".ToUpper
                                GoTo Bad_Japanese_Reserve
                            Case "Admin".ToUpper
Bad_Japanese_Reserve:
                                ' Only this failure also sets Validater.ErrorStatus. Every other
                                ' failure sets only the error item.
                                Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.TRACK_NAME_WORD
                                Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                                Return False
                        End Select
                    End If

                    ' Here the flag is saved but not forced, so the password keeps the
                    ' definition's own Necessary setting in this mode.
                    BOOLDefineNecessary = objDefObject.TrackPassword.Necessary
                    If chkDefineItem(.TrackPassword, objDefObject.TrackPassword) = False Then
                        objDefObject.TrackPassword.Necessary = BOOLDefineNecessary
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                        Return False
                    End If
                End If

                ' TotalPrint
                With .TotalPrint
                    If chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TotalPrint_LimitOn
                        Return False
                    End If

                    ' Limit is checked only when LimitOn equals "true" ignoring case. For example,
                    ' "True" checks Limit, while "false" or "1" skips it.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) = False Then
                            Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If
                End With

                ' ColorPrint
                With .ColorPrint
                    If chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.ColorPrint_LimitOn
                        Return False
                    End If
                    ' The same LimitOn rule gates Limit for colour print. Print is checked
                    ' whatever the limit state.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) = False Then
                            Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.ColorPrint_Limit
                            Return False
                        End If
                    End If
                    If chkDefineItem(.Print, objDefObject.ColorPrint.Print) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.ColorPrint_Print
                        Return False
                    End If
                End With

                ' BwPrint
                With .BwPrint
                    If chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.BwPrint_LimitOn
                        Return False
                    End If
                    ' Black-and-white print follows the same pattern as colour print.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If chkDefineItem(.Limit, objDefObject.BwPrint.Limit) = False Then
                            Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.BwPrint_Limit
                            Return False
                        End If
                    End If
                    If chkDefineItem(.Print, objDefObject.BwPrint.Print) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.BwPrint_Print
                        Return False
                    End If
                End With

                ' ColorSend
                With .ColorSend
                    ' Colour send has no limit fields; only the Send flag is checked.
                    If chkDefineItem(.Send, objDefObject.ColorSend.Send) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.ColorSend_Send
                        Return False
                    End If
                End With

                ' BoxNumberLimit
                With .BoxNumberLimit
                    If chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.BoxNumberLimit_LimitOn
                        Return False
                    End If

                    ' Unlike the print groups, the box-number Limit is checked whatever LimitOn
                    ' holds.
                    If chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) = False Then
                        Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.BoxNumberLimit_Limit
                        Return False
                    End If
                End With
            End With
            ' Reached only when no check returned False, so the error item is left as it was.
            Return True
        End Function

    End Class
End Namespace
