' Validates a mail-send settings object read from a device against a define object that holds the
' expected values, and returns True only when no item was flagged. Each setting goes with its
' expected counterpart to chkDefineItem, inherited from CommonCheck, and each failure is recorded
' through setErrorItem under its MAIL_SEND constant, so results collect in the shared
' Validater.ErrorLists. Several items are checked only when a flag or type on the device object
' selects them, and the server address also gets a character-format check. Because the shared
' error list is cleared on entry, a caller must read it before the next validation starts.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail
	Public Class MailSend
		Inherits CommonCheck

		''' <summary>
		''' Both arguments are dereferenced without a Nothing check, as are their Authentication,
		''' VerificationStrength, ServerLimit and BinaryDivision members and the device side's
		''' SmtpAuthSetting.AuthSystemSetting, so all of these must be present.
		''' </summary>
		Public Shared Function Valids(ByVal objCheckObject As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CMailSend, _
		 ByVal objDefObject As bt.psa.v4.Plugin.PelmeDor.Define.Objects.DeviceInfoDetail.CMailSend) As Boolean
			' Clearing first makes the final Count reflect only this call, and any errors left
			' from an earlier validation are dropped here.
			Validater.ErrorLists.Clear()

			Dim objCheckData As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CMailSend = objCheckObject

			With objCheckData
				' Check Enable(Deviceからの取得結果は必ず false が返却されるが
				' Checkの際はtrueでも良しとする
				If chkDefineItem(.Enable, objDefObject.Enable) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.Enable)
				End If

				' Note：Deviceからの取得結果が"無効(false)"の場合は各項目にNoneが返却されるため
				' 　　　Defineとの比較対象外としている
				If .IsEnable = True Then
					' Check Scan Sending
					If chkDefineItem(.ScanSending, objDefObject.ScanSending) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.ScanSending)
					End If

					' Check Status Notify
					If chkDefineItem(.StatusNotify, objDefObject.StatusNotify) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.StatusNotify)
					End If

					' Check Total Counter Notify
					If chkDefineItem(.TotalCounterNotify, objDefObject.TotalCounterNotify) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.TotalCounterNotify)
					End If
				End If

				' Check Server Address
				If chkDefineItem(.ServerAddress, objDefObject.ServerAddress) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.ServerAddress)
				ElseIf Not String.IsNullOrEmpty(.ServerAddress) Then
					' DCONVERT-599(#779): 「メール送信」でServer Addressの入力値チェックを行った時の対応
					' Server Addressの先頭または最後の文字がハイフンもしくは、アンダーバーの場合
					If .ServerAddress.StartsWith("-") OrElse _
					   .ServerAddress.StartsWith("_") OrElse _
					   .ServerAddress.EndsWith("-") OrElse _
					   .ServerAddress.EndsWith("_") Then
						' Reached only when the define comparison passed and the address is
						' non-empty, because this branch sits under ElseIf. For example, "smtp-"
						' ends with a hyphen, so the status becomes FormatPattern before the item
						' is recorded. Nothing else in this method sets ErrorStatus.
						Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
						setErrorItem(Constant.Fixed.MAIL_SEND.ServerAddress)
					End If
				End If

				' Check Port No
				If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.PortNo)
				End If

				' Check From
				If chkDefineItem(.From, objDefObject.From) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.From)
				End If

				' Check Reply To
				If chkDefineItem(.ReplyTo, objDefObject.ReplyTo) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.ReplyTo)
				End If

				' Check Encryption Setting
				If chkDefineItem(.EncryptionSetting, objDefObject.EncryptionSetting) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.EncryptionSetting)
				End If

				' Check Verification Strength Items
				If chkDefineItem(.VerificationStrength.ExpirationDate, objDefObject.VerificationStrength.ExpirationDate) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.ExpirationDate)
				End If
				If chkDefineItem(.VerificationStrength.CN, objDefObject.VerificationStrength.CN) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.CN)
				End If
				If chkDefineItem(.VerificationStrength.KeyDirections, objDefObject.VerificationStrength.KeyDirections) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.KeyDirections)
				End If
				If chkDefineItem(.VerificationStrength.Chain, objDefObject.VerificationStrength.Chain) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.Chain)
				End If
				If chkDefineItem(.VerificationStrength.LapseConfirmation, objDefObject.VerificationStrength.LapseConfirmation) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.LapseConfirmation)
				End If

				' Check Ssl Tsl Port No
				If .EncryptionSetting = "UserSslTsl" Then
					' The SSL/TLS port is compared only when EncryptionSetting equals
					' "UserSslTsl". Any other encryption value leaves the port unchecked.
					If chkDefineItem(.SslTslPortNo, objDefObject.SslTslPortNo) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.SslTslPortNo)
					End If
				End If

				' Type is compared first, and its string value then picks the sub-checks. "Both"
				' enables the POP-before-SMTP and SMTP-auth checks together, while "PopBeforeSmtp"
				' or "SmtpAuthentication" enables only its own check.
				Dim objAuth As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CMailSendAuthentication = .Authentication
				With objAuth
					'> Check Type
					If chkDefineItem(.Type, objDefObject.Authentication.Type) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_Type)
					End If

					'> Check Pop Before Smtp Setting
					If .Type = "Both" _
					 OrElse .Type = "PopBeforeSmtp" Then
						If chkDefineItem(.PopBeforeSmtpSetting, objDefObject.Authentication.PopBeforeSmtpSetting) = False Then
							setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_PopBeforeSmtpSetting)
						End If
					End If

					'> Check Smtp Auth Setting
					If .Type = "Both" _
					 OrElse .Type = "SmtpAuthentication" Then
						' Check Items
						Dim objSAuth As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CSmtpAuthSetting = .SmtpAuthSetting
						With objSAuth

							' Inside the SMTP-auth branch, User, Realm and the mail-from settings
							' are always compared, while Password depends on IsPasswordEnable.
							If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSetting.User) = False Then
								setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_User)
							End If

							' When IsPasswordEnable is False, the password is not compared at all,
							' so any define value passes.
							If .IsPasswordEnable Then ' DefineのPassword値をセットしてチェックを行う
								' Devicce側Password:Enableで、Defineのpasswordが未設定(null)の場合、Deviceからの取得データと比較して不一致とする
								If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSetting.Password) = False Then
									setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_Password)
								End If
							End If

							If chkDefineItem(.Realm, objDefObject.Authentication.SmtpAuthSetting.Realm) = False Then
								setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_Realm)
							End If

							' Check Mail From Setting
							Dim objMFrom As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CMailFromSetting = .MailFromSetting
							With objMFrom
								If chkDefineItem(.Type, objDefObject.Authentication.SmtpAuthSetting.MailFromSetting.Type) = False Then
									setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_MailFromSetting_Type)
								End If

								If chkDefineItem(.MailFromAddress, objDefObject.Authentication.SmtpAuthSetting.MailFromSetting.MailFromAddress) = False Then
									setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_MailFromSetting_MailFromAddress)
								End If
							End With
							' Setting the locals to Nothing drops only these references; the
							' device object still holds its nested settings.
							objMFrom = Nothing
						End With
						objSAuth = Nothing
						' --- end of Check Items ---
					End If

					' Check Auth System Setting
					If (Not .SmtpAuthSetting.AuthSystemSetting.IsKerberos _
					 And Not .SmtpAuthSetting.AuthSystemSetting.IsNtlm_v1 _
					 And Not .SmtpAuthSetting.AuthSystemSetting.IsDigest_Md5 _
					 And Not .SmtpAuthSetting.AuthSystemSetting.IsCram_Md5 _
					 And Not .SmtpAuthSetting.AuthSystemSetting.IsLogin _
					 And Not .SmtpAuthSetting.AuthSystemSetting.IsPlain) Then
						' This runs whatever the authentication Type is. The item is flagged when
						' none of the six mechanisms is enabled: all flags False gives one error,
						' while any single True flag passes. The operands are joined with And
						' rather than AndAlso, so every flag is read.
						setErrorItem(Constant.Fixed.MAIL_SEND.Authentication_SmtpAuthSetting_AuthSystemSetting)
					End If
				End With	' End of Authentication
				objAuth = Nothing

				' Check Time Out
				If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then
					setErrorItem(Constant.Fixed.MAIL_SEND.TimeOut)
				End If

				' Check Server Limit
				Dim objSLimit As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CServerLimit = .ServerLimit
				With objSLimit
					' Enable is always compared, but LimitSize only when the device reports the
					' limit as enabled, so a disabled limit ignores a differing size.
					If chkDefineItem(.Enable, objDefObject.ServerLimit.Enable) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.ServerLimit_Enable)
					End If
					If .IsEnable Then
						If chkDefineItem(.LimitSize, objDefObject.ServerLimit.LimitSize) = False Then
							setErrorItem(Constant.Fixed.MAIL_SEND.ServerLimit_LimitSize)
						End If
					End If
				End With
				objSLimit = Nothing
				' --- End of Server Limit ---

				' Check Binary Division
				Dim objBDivision As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CBinaryDivision = .BinaryDivision
				With objBDivision
					' This follows the server-limit pattern: DivisionSize counts only when the
					' device has division enabled.
					If chkDefineItem(.Enable, objDefObject.BinaryDivision.Enable) = False Then
						setErrorItem(Constant.Fixed.MAIL_SEND.BinaryDivision_Enable)
					End If
					If .IsEnable Then
						If chkDefineItem(.DivisionSize, objDefObject.BinaryDivision.DivisionSize) = False Then
							setErrorItem(Constant.Fixed.MAIL_SEND.BinaryDivision_DivisionSize)
						End If
					End If
				End With
				objBDivision = Nothing
				' --- End of Binary Diviion ---

			End With
			objCheckData = Nothing

			' Any recorded item, including one from the server-address format check, makes the
			' result False. The details stay in Validater.ErrorLists for the caller.
			If Validater.ErrorLists.Count > 0 Then
				Return False
			Else
				Return True
			End If
		End Function

	End Class
End Namespace
