' Checks a user-authentication track setting against a definition object, one item at a time, and
' stops at the first item that fails. Valid first checks TrackID, then a group of password, name
' and info fields chosen by the track mode, then the total, color and black-and-white print
' limits, color send and the box number limit. Each item goes through chkDefineItem, which is
' inherited from CommonCheck. On failure it writes the failing item code to the shared
' Validater.ErrorItem_TRACK_SETTING and returns False, so callers read Validater to learn what
' failed.
Option Strict On
Option Explicit On

''' <summary>
''' User認証設定値チェッククラス
''' </summary>
Namespace Define.Valid.UserAuth

    Public Class TrackSetting
        Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' objAuthSetting only picks the branch through TrackMode.TrackType, objCheckObject holds
        ''' the values under test, and objDefObject holds the per-item definitions, some of which
        ''' are changed for a while during the call.
        ''' </summary>
        Public Shared Function Valid(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting,
                                     ByVal objCheckObject As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting,
                                     ByVal objDefObject As Objects.Auth.CTrackSetting) As Boolean
            With objCheckObject

                '1.TrackID
                If Not chkDefineItem(.TrackID, objDefObject.TrackID) Then
                    ' Each failure records exactly one item code before returning, so only the
                    ' first failing item is ever reported.
                    Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackID
                    Return False
                End If

                '2.TrackPassword　
                '3.TrackName
                '4.TrackInfo
                Dim bln As Boolean
                Dim strName As String
                ' In "Password" mode the password and info are both required and the name is not
                ' checked. In any other mode the name is required and the password keeps its
                ' defined necessity.
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    ' The defined Necessary flag is saved so that forcing it to True affects only
                    ' this one check. It is put back on both the failure and the success path, so
                    ' later uses of objDefObject see the original definition.
                    bln = objDefObject.TrackPassword.Necessary                  '2016.11.14 検索種別が追加されたことによりUpdate
                    objDefObject.TrackPassword.Necessary = True
                    If Not chkDefineItem(.TrackPassword, objDefObject.TrackPassword) Then
                        objDefObject.TrackPassword.Necessary = bln
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackPassword
                        Return False
                    End If
                    objDefObject.TrackPassword.Necessary = bln

                    ' The same save, force and restore pattern as for the password, here making
                    ' TrackInfo mandatory.
                    bln = objDefObject.TrackInfo.Necessary                      '2016.11.14 検索種別が追加されたことによりUpdate
                    objDefObject.TrackInfo.Necessary = True
                    If Not chkDefineItem(.TrackInfo, objDefObject.TrackInfo) Then
                        objDefObject.TrackInfo.Necessary = bln
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackInfo
                        Return False
                    End If
                    objDefObject.TrackInfo.Necessary = bln
                Else
                    ' The name is forced mandatory outside "Password" mode, with the same save and
                    ' restore around the check.
                    bln = objDefObject.TrackName.Necessary                           '2016.11.14
                    objDefObject.TrackName.Necessary = True
                    If Not chkDefineItem(.TrackName, objDefObject.TrackName) Then
                        objDefObject.TrackName.Necessary = bln
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackName
                        Return False
                    End If
                    objDefObject.TrackName.Necessary = bln

                    ' The reserved-word test runs only for a non-empty name. An empty name has
                    ' already been through chkDefineItem with Necessary forced to True.
                    If .TrackName <> "" Then
                        '「Public」、「BoxAdmin」、「Admin」という文字列は設定不可
                        strName = .TrackName.ToUpper()
                        If strName = ("Public").ToUpper OrElse
                            strName = ("BoxAdmin").ToUpper OrElse
                            strName = ("Admin").ToUpper Then
                            'エラーステータス設定
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.TRACK_NAME_WORD
                            Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackName
                            Return False
                        End If
                    End If

                    ' Necessary is saved but not forced here, so in this mode the password is
                    ' checked with its defined necessity.
                    bln = objDefObject.TrackPassword.Necessary
                    If Not chkDefineItem(.TrackPassword, objDefObject.TrackPassword) Then
                        objDefObject.TrackPassword.Necessary = bln
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TrackPassword
                        Return False
                    End If
                End If

                '5.TotalPrint
                With .TotalPrint
                    If Not chkDefineItem(.LimitOn, objDefObject.TotalPrint.LimitOn) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TotalPrint_LimitOn
                        Return False
                    End If
                    ' Limit is checked only when LimitOn equals "true" ignoring case. For example
                    ' "TRUE" causes Limit to be checked, while "false" skips it.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not chkDefineItem(.Limit, objDefObject.TotalPrint.Limit) Then
                            Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.TotalPrint_Limit
                            Return False
                        End If
                    End If
                End With

                '6.ColorPrint
                With .ColorPrint
                    If Not chkDefineItem(.LimitOn, objDefObject.ColorPrint.LimitOn) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.ColorPrint_LimitOn
                        Return False
                    End If
                    ' The color limit follows the same rule: it is checked only when LimitOn reads
                    ' "true" in any case.
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not chkDefineItem(.Limit, objDefObject.ColorPrint.Limit) Then
                            Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.ColorPrint_Limit
                            Return False
                        End If
                    End If

                    ' Print is checked whether or not the limit is on.
                    If Not chkDefineItem(.Print, objDefObject.ColorPrint.Print) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.ColorPrint_Print
                        Return False
                    End If
                End With

                '7.BwPrint
                With .BwPrint
                    If Not chkDefineItem(.LimitOn, objDefObject.BwPrint.LimitOn) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BwPrint_LimitOn
                        Return False
                    End If
                    ' The black-and-white limit is likewise checked only when LimitOn is "true".
                    If .LimitOn.ToUpper = "true".ToUpper Then
                        If Not chkDefineItem(.Limit, objDefObject.BwPrint.Limit) Then
                            Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BwPrint_Limit
                            Return False
                        End If
                    End If

                    If Not chkDefineItem(.Print, objDefObject.BwPrint.Print) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BwPrint_Print
                        Return False
                    End If
                End With

                '8.ColorSend
                With .ColorSend
                    ' Color send has a single item, Send.
                    If Not chkDefineItem(.Send, objDefObject.ColorSend.Send) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.ColorSend_Send
                        Return False
                    End If
                End With

                '9.BoxNumberLimit
                With .BoxNumberLimit
                    If Not chkDefineItem(.LimitOn, objDefObject.BoxNumberLimit.LimitOn) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BoxNumberLimit_LimitOn
                        Return False
                    End If

                    ' Unlike the print sections, the box number Limit is checked whatever LimitOn
                    ' holds.
                    If Not chkDefineItem(.Limit, objDefObject.BoxNumberLimit.Limit) Then
                        Validater.ErrorItem_TRACK_SETTING = Constant.Fixed.TRACK_SETTING.BoxNumberLimit_Limit
                        Return False
                    End If
                End With

            End With
            ' Reached only when every item on the path chosen by the mode has passed, and
            ' ErrorItem_TRACK_SETTING has not been written in this call.
            Return True
        End Function

    End Class

End Namespace
