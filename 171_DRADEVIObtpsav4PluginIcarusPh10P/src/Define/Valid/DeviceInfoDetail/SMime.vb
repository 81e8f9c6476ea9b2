' Validates S/MIME settings against a definition object field by field and reports whether they
' pass. Valids clears the shared Validater.ErrorLists and runs chkDefineItem on each top-level
' flag, then on four values under VerificationStrength. It calls setErrorItem with a Fixed.SMIME
' key whenever a check fails and returns True only when ErrorLists is empty afterward.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check.CommonCheck
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant


Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    ''' S/MIME情報　チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SMime
        Inherits CommonCheck

        ''' <summary>
        ''' S/MIME情報　チェック メインロジック
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象データ</param>
        ''' <param name="objDefObject">定数格納</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CSmimeSetting, ByVal objDefObject As Objects.DeviceInfoDetail.CSMime) As Boolean

            ' Clearing first drops entries from any earlier check, because ErrorLists is shared,
            ' and leaves the final Count to reflect only this call.
            Validater.ErrorLists.Clear()

            With objCheckObject

                ' Every check runs regardless of earlier failures, so one call can record an entry
                ' for each failing field. ErrorArrayPoint is never set here because these settings
                ' hold no list.
                If Not (chkDefineItem(.Condition, objDefObject.Condition)) Then
                    setErrorItem(Fixed.SMIME.Condition)
                End If

                If Not (chkDefineItem(.Enable, objDefObject.Enable)) Then
                    setErrorItem(Fixed.SMIME.Enable)
                End If

                If Not (chkDefineItem(.Signature, objDefObject.Signature)) Then
                    setErrorItem(Fixed.SMIME.Signature)
                End If

                If Not (chkDefineItem(.Encryption, objDefObject.Encryption)) Then
                    setErrorItem(Fixed.SMIME.Encryption)
                End If

                If Not (chkDefineItem(.UntrustedMail, objDefObject.UntrustedMail)) Then
                    setErrorItem(Fixed.SMIME.UntrustedMail)
                End If

                If Not (chkDefineItem(.AutomaticObtain, objDefObject.AutomaticObtain)) Then
                    setErrorItem(Fixed.SMIME.AutomaticObtain)
                End If

                If Not (chkDefineItem(.PrintInfomation, objDefObject.PrintInfomation)) Then
                    setErrorItem(Fixed.SMIME.PrintInfomation)
                End If

                ' Each VerificationStrength value is compared with its counterpart under the
                ' definition's VerificationStrength. It reports under its own key, such as
                ' Fixed.SMIME.ExpirationDate, with no separate key for the group.
                If Not (chkDefineItem(.VerificationStrength.ExpirationDate, objDefObject.VerificationStrength.ExpirationDate)) Then
                    setErrorItem(Fixed.SMIME.ExpirationDate)
                End If

                If Not (chkDefineItem(.VerificationStrength.KeyDirections, objDefObject.VerificationStrength.KeyDirections)) Then
                    setErrorItem(Fixed.SMIME.KeyDirections)
                End If

                If Not (chkDefineItem(.VerificationStrength.Chain, objDefObject.VerificationStrength.Chain)) Then
                    setErrorItem(Fixed.SMIME.Chain)
                End If

                If Not (chkDefineItem(.VerificationStrength.LapseConfirmation, objDefObject.VerificationStrength.LapseConfirmation)) Then
                    setErrorItem(Fixed.SMIME.LapseConfirmation)
                End If

            End With

            ' Any recorded entry, even one from a single field, makes the whole S/MIME setting
            ' fail.
            If (Validater.ErrorLists.Count > 0) Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
