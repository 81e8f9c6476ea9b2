' Converts V40 address-book abbreviation entries into the V53 model. CreateCollection builds a new
' V53 collection by running ConvertItem on each source entry that IsEnableSendMode accepts.
' MoveCollection instead writes into an existing V53 collection: from a start index it picks the
' Modified or Deleted slots, overwrites them in order with qualifying source entries, keeps each
' slot's own AbbrNo, and returns how many it wrote. ConvertItem copies fields one by one, creating
' the target when it is Nothing, fixing the reference-licence values and mapping the edit flag
' through the V55 common converter.
Imports v4DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v4DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v4DataConvertV55 = DRADEVIO.bt.psa.v4.DataConvertV55

Namespace V40toV53.Address

	''' <summary>
	''' 略称情報(v4.10準拠)を６形式に変換するクラス
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' アドレス帳短縮リストデータ(V4.10形式)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		''' <history>
		'''   2010.06.11
		'''       TMEXテスト ** 対応  アドレス帳 - 元ファイルIni内にある略称情報が存在しない略称番号の場合、SD格納時に正常に登録が行えます
		''' <history>
		Public Shared Function CreateCollection(ByVal sourceList As v4DataObjectV40.Device.Address.CAbbrCollection) _
														 As v4DataObjectV53.Device.Address.CAbbrCollection

			'出力先コレクションの生成
			Dim destList As New v4DataObjectV53.Device.Address.CAbbrCollection()
			'略称設定の反復処理
			For Each sourceAbbr As v4DataObjectV40.Device.Address.CAbbr In sourceList

                 ' 送信形式のチェック(TMEXテスト ** でFTPの場合データが引き継がれない)
                ' FTP以外の送信形式の場合 変換を行います。
                If IsEnableSendMode(sourceAbbr) Then

                    '略称１件の変換
                    destList.Add(ConvertItem(sourceAbbr, Nothing))
				End If

			Next


			' Entries rejected by IsEnableSendMode are dropped rather than left empty, so the
			' result can be shorter than sourceList and positions need not line up; an empty
			' sourceList gives an empty collection.
			Return destList

		End Function


        ''' <summary>
        ''' 指定された送信形式が有効かどうかを返します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As v4DataObjectV40.Device.Address.CAbbr) As Boolean

            ' The choice rests only on the value WhatIsMySendMode reports for the entry, not on
            ' its edit flag.
            Select Case source.WhatIsMySendMode()
                ' All three case values name the same member, so NotRegistered is the only send
                ' mode that leads to False.
                Case v4DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v4DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v4DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' A False result makes both CreateCollection and MoveCollection skip the entry
                    ' entirely.
                    Return False
                Case Else
                    ' Every send mode other than NotRegistered is accepted for conversion.
                    Return True
            End Select

        End Function


		''' <summary>
		''' コレクションの変換を行います
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As v4DataObjectV40.Device.Address.CAbbrCollection, _
											  ByRef destList As v4DataObjectV53.Device.Address.CAbbrCollection, _
											  ByVal intStartIndex As Integer) As Integer


			'変数宣言
			Dim i As Integer
			' ii counts the dest slots recorded in intMap and is the most entries MoveCollection
			' can write.
			Dim ii As Integer
			' iii counts the source entries actually written and is the value returned.
			Dim iii As Integer
			' intMap holds the dest indexes of the writable slots in ascending order, and stays
			' Nothing when none qualify.
			Dim intMap() As Integer = Nothing
			'*********************************************************************************
			'マップ作成
			'*********************************************************************************
			With destList
				' Both counters start at zero, so every path that writes nothing returns 0.
				iii = 0
				ii = 0
				' Mapping runs only while intStartIndex is at most Count - 1; otherwise 0 is
				' returned. For example, with Count 5, start 3 scans indexes 3 and 4, while start
				' 4 scans index 4 only.
				If intStartIndex <= .Count - 1 Then
					' Only dest slots from intStartIndex onward are considered; earlier slots are
					' never touched.
					For i = intStartIndex To .Count - 1

						' A slot is writable only when its V53 edit flag is Modified or Deleted;
						' Appended, Registered, NotRegistered and error flags are passed over.
						Select Case .Item(i).EditFlag
							Case v4DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, v4DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
							Case Else
								Continue For
						End Select

						' The array grows by one element per writable slot, with Preserve keeping
						' the indexes already stored.
						ReDim Preserve intMap(ii)
						intMap(ii) = i
						ii += 1
					Next

					' With no writable slot the source list is never walked, so 0 comes back and
					' dest is unchanged.
					If ii > 0 Then

						' Source entries are consumed in collection order, and that order decides
						' which slot each one lands in.
						For Each sourceAbbr As v4DataObjectV40.Device.Address.CAbbr In sourceList
							Select Case sourceAbbr.EditFlag
								' Source entries qualify when flagged Registered, Deleted or
								' Modified (VB names are case-insensitive, so deleted is the same
								' member). Example: dest Count 6, start 2, slot flags Modified,
								' Registered, Deleted, Appended give intMap {2, 4}; sources A
								' Registered, B Appended, C Modified, D Deleted fill slot 2 with A
								' and slot 4 with C, leave D out, and return 2.
								Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.deleted, _
									 v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' 送信形式のチェック(TMEXテスト ** でFTPの場合データが引き継がれない)
                                    ' FTP以外の送信形式の場合 変換を行います。
                                    If iii < ii AndAlso IsEnableSendMode(sourceAbbr) Then
									' Pairing is by position only: the k-th qualifying source
									' entry overwrites slot intMap(k). Qualifying source entries
									' beyond the ii available slots are not written. The slot is not Nothing, so
									' ConvertItem fills that existing object.
									Dim strAbbrNo As String = .Item(intMap(iii)).AbbrNo
									' Besides copying the data, ConvertItem overwrites the slot's
									' AbbrNo, swaps in a new ReferLicence and sets EditFlag from
									' the source entry's flag.
									ConvertItem(sourceAbbr, .Item(intMap(iii)))
									' Putting the saved AbbrNo back keeps the slot's number, so
									' only its contents change, not its identity.
									.Item(intMap(iii)).AbbrNo = strAbbrNo
									' Once iii reaches ii, the guard above stops all later source
									' entries from being written.
									iii += 1
                                    End If

							End Select
						Next

					End If

				End If

				' 変換数を戻します。
				Return iii
			End With


		End Function


		''' <summary>
		''' 略称情報(V4.10形式)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v4DataObjectV40.Device.Address.CAbbr, _
											ByRef dest As v4DataObjectV53.Device.Address.CAbbr) As v4DataObjectV53.Device.Address.CAbbr

			' dest is ByRef, so an object created here also replaces the caller's Nothing
			' variable, which is how CreateCollection gets a fresh item for each entry.
			If dest Is Nothing Then
				dest = New v4DataObjectV53.Device.Address.CAbbr
			End If

			With dest

				' The top-level fields are copied straight across with no conversion.
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'ReferLicence Level
				.ReferLicence = New v4DataObjectV53.Device.Address.Parameter.CReferLicence()
				' ReferLicence is always replaced by a new object: the mode is fixed to Level and
				' the group number to 0, and only ReferPossibleLevel is taken from the source; any
				' licence object already on dest is discarded.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"


				'送信先設定
				With .SendConfiguration


					' SendConfiguration and every nested object below it are written into rather
					' than created, so dest must already hold them; a missing one stops the
					' conversion with a NullReferenceException.
					.SendGroup = source.SendConfiguration.SendGroup

					' The notification mode carries its own e-mail recipient info, separate from
					' the address e-mail recipients copied further down.
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					' メールの件名定型文/内容定型文番号
					With .EmailInfo
						' Only the subject and body template numbers move over, not any text.
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					' The target address type is copied before the per-mode address data, though
					' the assignments do not depend on each other.
					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'アドレス情報
					With .AddressInfo

						'送信形式
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'-------------------------------------------------
						' メール
						'-------------------------------------------------
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'-------------------------------------------------
						'FTPサーバー
						'-------------------------------------------------
						With .FtpServerMode
							' FTP credentials, folder, host, port and connection switches are
							' copied verbatim.
							.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
							.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
							.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
							.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
							.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
							.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
							.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
						End With

						'-------------------------------------------------
						'SMB
						'-------------------------------------------------
						With .SmbMode
							' SMB host, credentials and folder are copied verbatim.
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'-------------------------------------------------
						'BOX
						'-------------------------------------------------
						With .BoxMode
							' Box name and ID are copied as they are.
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'-------------------------------------------------
						'ファクス
						'-------------------------------------------------
						With .FaxMode
							' The fax phone number is copied unchanged.
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'-------------------------------------------------
						'Ifax
						'-------------------------------------------------
						With .IfaxMode
							' Internet fax recipients are copied unchanged.
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'-------------------------------------------------
						'SIPファクス
						'-------------------------------------------------
						With .SipFaxMode
							' The SIP fax number is copied unchanged.
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'-------------------------------------------------
						'IPアドレスファクス
						'-------------------------------------------------
						With .IPAddressFaxMode
							' Only host and port are carried for IP-address fax.
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						'-------------------------------------------------
						'WebDav
						'-------------------------------------------------
						With .WebDavMode
							' The WebDAV address, folder, proxy and SSL switches, credentials and
							' port are copied verbatim.
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						'-------------------------------------------------
						'グループ、略称情報
						'-------------------------------------------------
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						' The group abbreviation number is copied next to the address AbbrNo;
						' neither is altered, whereas the entry's own AbbrNo is restored by
						' MoveCollection.
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						' The S/MIME address number, type, certificate size and certificate data
						' are copied together, so the size stays matched to the data it describes.
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned directly from the source address info.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

				End With

				'ファクス設定
				With .FaxConfiguration

					' The network fax model is copied before the common fax settings.
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'ファクス設定
					With .FaxCommonMode

						' Fax capability is copied as is into the V53 common fax mode.
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						With .CommLine

							' Automatic line selection and the line value are copied as a pair.
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

						End With

						' The overseas, ECM-off and V.34-modem-off switches are copied without
						' change.
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' 原稿サイズの読み込み方向(外側送信/内側送信)設定
                        With .InOutSide

                            ' The original-side setting carries its enable switch and the side
                            ' together.
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        End With

                        ' Original count and the check switch are copied directly.
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

					' 送信設定
					With .FaxSendMode

						' The quick, password, polling, F-code and ID send switches are copied one
						' for one.
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' タイマー設定
                        With .Timer

                            ' The timer's enable switch and its hour and minute are copied as
                            ' separate values, with no validation of the time.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue

                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                            End With

                        End With

                        ' TxSUB and TxPWD are copied as they stand.
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'Ifax設定
                    With .IfaxMode

                        With .Capability

                            '能力
                            .IsIfaxCapability = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            '解像度
                            With .ResolutionCapability

                                ' Each of the five resolution capabilities is converted separately
                                ' through ChengeBoolean.
                                .IsResol200_100 = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            '用紙サイズ
                            With .PaperCapability

                                ' The three original-width switches are copied directly, with no
                                ' conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            '圧縮方式
                            With .Compression

                                ' The MH, MR, MMR and JBIG compression switches are copied
                                ' directly.
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig


                            End With

                        End With

                    End With

                End With

				' The edit flag is mapped through the V55 V40toV53 common converter, not the
				' V40toV32 GetEditFlag in this project.
				.EditFlag = v4DataConvertV55.UnityToUnity.V40toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

			' The returned object is the same one left in the ByRef dest, whether it was passed in
			' or created above.
			Return dest

		End Function

	End Class

End Namespace
