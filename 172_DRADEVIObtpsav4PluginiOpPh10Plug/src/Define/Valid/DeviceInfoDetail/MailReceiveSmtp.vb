' Validates SMTP mail-receive settings read from a device against a definition object, one item at
' a time, using chkDefineItem from the CommonCheck base. Valids clears the shared
' Validater.ErrorLists, records each failing item through setErrorItem, and returns False when any
' item was recorded. Callers therefore read the list after the call, and the next call replaces
' it. For list sections it checks the element count first and inspects the elements only when the
' count passes, storing each failing element's position in Validater.ErrorArrayPoint. The two
' Valid overloads check one authentication entry or one domain entry and stop at the first
' failure, naming it in Validater.ErrorItem_MAIL_RECEIVE_SMTP instead of the error list.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail
	''' <summary>
	'''MailReceiveSmtpデータ 妥当性チェック
	''' </summary>
	Public Class MailReceiveSmtp
		Inherits CommonCheck

#Region " Validメソッド "
		''' <summary>
		'''定義値と合致するか確認します
		''' </summary>
		''' <param name="objCheckObject">正常判定する 値</param>
		''' <param name="objDefObject">判定元となる定義値が格納されたオブジェクト</param>
		''' <returns>True / False</returns>
		''' <remarks></remarks>
		Public Shared Function Valids(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Network.CMailReceiveSmtp, _
																 ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

			' Each list section has its own loop counter; the For statements start them at 0, so
			' these initial values are never read.
			Dim lcntLoopCounter As Integer = 0
			' Holds the element count of whichever list is being checked; all three list sections
			' reuse it and turn it into a string to compare with the ArraySize definition.
			Dim intValue As Integer

			Dim lcntLoopCounter1 As Integer = 0

			Dim lcntLoopCounter2 As Integer = 0


			'ErrorItemListの作成
			Validater.ErrorLists.Clear()

			' Because ErrorLists was just cleared, every entry recorded from here on belongs to
			' this call, and entries appear in the fixed order of the checks below.
			With objCheckObject
				'有効／無効
				If Not chkDefineItem(.Enable, objDefObject.Enable) Then
					' A failing scalar item records its constant and checking continues, so every
					' failing item is collected, not just the first.
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Enable)
				End If
				'SMTP受信SSLタイプ
				If Not chkDefineItem(.SslType, objDefObject.SslType) Then
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslType)
				End If
				'ポート番号（通常）
				If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then
					' The normal and SSL port numbers are separate items, each checked against its
					' own definition value whatever the SSL type above says.
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.PortNo)
				End If
				'ポート番号（SSL）
				If Not chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslPortNo)
				End If
				'通信タイムアウト(sec)
				If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.TimeOut)
				End If
				'/パラメータ/SMTP受信認証[3]
				With .MailReceiveSmtpAuthentication
					If Not chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) Then
						setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_Type)
					End If
					'/パラメータ/SMTP受信認証[3]/SMTP認証[441]
					'要素数
					If .SmtpAuthSettingList Is Nothing Then
						' A missing list counts as a list of zero elements: the literal "0" is
						' compared with the defined array size, so a definition that requires
						' entries reports a size error here and no element checks run.
						If Not chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
						End If
					Else
						'取得した値が定義値を満たしているか確認する
						intValue = .SmtpAuthSettingList.Count()
						' For example, with 3 entries the string "3" is checked against ArraySize;
						' if that fails, only the size error is recorded and none of the 3 entries
						' is inspected.
						If Not chkDefineItem(intValue.ToString(), objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
						Else
							'要素数分でループ
							For lcntLoopCounter = 0 To .SmtpAuthSettingList.Count() - 1

								'SMTP認証要素
								With .SmtpAuthSettingList(lcntLoopCounter)
									'インデックス[INT]
									If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
										' The element position is stored before the item is
										' recorded. ErrorArrayPoint is not reset afterwards, so it
										' keeps the last failing position through the later
										' non-list items.
										Validater.ErrorArrayPoint = lcntLoopCounter
										setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
									End If
									'エントリー[BOOL]
									If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
										Validater.ErrorArrayPoint = lcntLoopCounter
										setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
									Else
										' User name and password are checked only when Entry
										' passed its definition check and IsEntry is true. An
										' unregistered slot is not required to hold credentials,
										' and an entry whose Entry value fails skips them.
										If (.IsEntry) Then
											'ユーザー名[STR127]
											If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
												Validater.ErrorArrayPoint = lcntLoopCounter
												setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
											End If
											'パスワード[PASSWORD127]
											If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
												Validater.ErrorArrayPoint = lcntLoopCounter
												setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
											End If
										End If
									End If
								End With

							Next

						End If
					End If
					'/パラメータ/SMTP受信認証[3]/認証手段[442]
					With .AuthenticationMethod
						'[Login]、[Plain]、[Cram-MD5]、[Digest-MD5]は各々独立する
						'[Login]
						If Not chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) Then
							' The four mechanisms are checked independently, so several of them
							' can fail in one call.
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
						End If
						' [Plain]
						If Not chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
						End If
						' [Cram-MD5]
						If Not chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
						End If
						' [Digest-MD5]
						If Not chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
						End If
					End With

				End With
				'ドメインフィルタ[5]
				With .DomainFilter
					'[5.5] 受容ドメイン[443]
					With .AdmissionDomain
						'有効／無効[BOOL]
						If Not chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) Then
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
						End If
						'要素数
						If .DomainInfoList Is Nothing Then
							' Same rule as the authentication list: a missing domain list is
							' compared with the defined size as "0".
							If Not chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
								setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
							End If
						Else
							'取得した値が定義値を満たしているか確認する
							intValue = .DomainInfoList.Count()
							If Not chkDefineItem(intValue.ToString(), objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
								setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
							Else
								'要素数分でループ
								For lcntLoopCounter1 = 0 To .DomainInfoList.Count() - 1

									'ドメイン情報要素
									With .DomainInfoList(lcntLoopCounter1)
										'インデックス[INT]
										If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
											' Unlike the authentication entries, all three domain
											' items are checked for every element whether or not
											' Entry passes. One element can therefore add up to
											' three errors, all with the same position.
											Validater.ErrorArrayPoint = lcntLoopCounter1
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
										End If
										'エントリー[BOOL]
										If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
											Validater.ErrorArrayPoint = lcntLoopCounter1
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
										End If
										' ドメイン名
										If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
											Validater.ErrorArrayPoint = lcntLoopCounter1
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
										End If

									End With

								Next
							End If
						End If
					End With
					'[5.10] 拒否ドメイン[444]
					With .RejectionDomain
						'有効／無効[BOOL]
						If Not chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) Then
							' The rejection list repeats the admission-list steps against the
							' RejectionDomain definition, with its own error constants and loop
							' counter.
							setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
						End If
						'要素数
						If .DomainInfoList Is Nothing Then
							If Not chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
								setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
							End If
						Else
							'取得した値が定義値を満たしているか確認する
							intValue = .DomainInfoList.Count()
							If Not chkDefineItem(intValue.ToString(), objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
								setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
							Else
								'要素数分でループ
								For lcntLoopCounter2 = 0 To .DomainInfoList.Count() - 1

									'ドメイン情報要素
									With .DomainInfoList(lcntLoopCounter2)
										'インデックス[INT]
										If Not chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) Then
											Validater.ErrorArrayPoint = lcntLoopCounter2
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
										End If
										'エントリー[BOOL]
										If Not chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) Then
											Validater.ErrorArrayPoint = lcntLoopCounter2
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
										End If
										' ドメイン名
										If Not chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) Then
											Validater.ErrorArrayPoint = lcntLoopCounter2
											setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
										End If

									End With

								Next
							End If
						End If

					End With
				End With

				'DSNの結果出力[BOOL]
				If Not chkDefineItem(.DsnResult, objDefObject.DsnResult) Then
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DsnResult)
				End If
				'サーバー同時接続回数[1-99,0(無制限を表す)]
				If Not chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) Then
					' The allowed range noted above is held in the definition value; this line
					' only hands both values to chkDefineItem.
					setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.MaxConnectCount)
				End If

			End With

			'エラー項目がある時はFalseを返す
			If Validater.ErrorLists.Count() > 0 Then
				' The result depends only on whether ErrorLists is non-empty, so True means no
				' item was recorded since the clear at the start.
				Return False
			End If

			Return True
		End Function
#End Region

		' インターフェースデータの必要用件定義に該当しない場合エラー項目名を設定しFALSEを返す
		Public Shared Function Valid(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting, _
																ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

			' Checks one authentication entry on its own and returns at the first failing item, so
			' at most one item name is reported. Unlike Valids, it checks User and Password even
			' when the entry is not registered, and it neither clears ErrorLists nor calls
			' setErrorItem.
			With objCheckObject

				'インデックス[INT]
				If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
					' The failing item goes into the single ErrorItem_MAIL_RECEIVE_SMTP field,
					' overwriting any earlier value. It is not assigned when all checks pass, so
					' an older value can remain after a True result.
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
					Return False
				End If
				'エントリー[BOOL]
				If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
					Return False
				End If
				'ユーザー名[STR127]
				If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
					Return False
				End If
				'パスワード[PASSWORD127]
				If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
					Return False
				End If

			End With

			Return True

		End Function

		Public Shared Function Valid(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo, _
																ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

			' Checks one domain entry against the admission-domain definition only, whichever list
			' the entry came from, and stops at the first failing item in the order Index, Entry,
			' Domain.
			With objCheckObject

				'インデックス[INT]
				If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
					Return False
				End If
				'エントリー[BOOL]
				If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
					Return False
				End If
				' ドメイン名
				If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
					Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
					Return False
				End If

			End With

			Return True

		End Function

	End Class

End Namespace
