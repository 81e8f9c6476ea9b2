' Converts V34 abbreviated address entries into V54 CAbbr objects. CreateCollection builds a new
' list from every entry whose send mode is registered. MoveCollection writes qualifying source
' entries into the destination slots flagged Appended or Deleted, keeping each slot's own AbbrNo.
' Both methods filter through IsEnableSendMode and copy fields through ConvertItem, which fixes
' the refer licence to level-based with group "0" and passes I-FAX capability values through
' CCommon.ChengeBoolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V34toV54.Address
	''' <summary>
	''' 短縮アドレス種別の生成、既存短縮アドレス種別の更新を行う
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr
		''' <summary>
		''' 短縮アドレス種別の生成、既存短縮アドレス種別の更新を行う
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
			' The V54 list holds only entries that pass IsEnableSendMode, so its length and
			' positions can differ from sourceList.
			Dim destList As New DataObjectV54.Device.Address.CAbbrCollection()
			For Each addressItem As DataObjectV34.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(addressItem) = True Then
					' ConvertItem receives Nothing, so a new V54 object is created for each
					' accepted entry.
					destList.Add(ConvertItem(addressItem, Nothing))
				End If
			Next

			Return destList
		End Function

		''' <summary>
		''' 既存短縮アドレス種別の更新を行う
		''' </summary>
		''' <param name="sourceList">機器設定より情報倉庫にあげれる短縮アドレス一覧</param>
		''' <param name="destList">情報倉庫にある短縮アドレス一覧</param>
		''' <param name="intStartIndex">チェック開始インデックス</param>
		''' <returns></returns>
		''' <remarks>sourceListは全件、dstListは機器設定にない件数分ブランク</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			Dim iCount As Integer = 0

			'申請内容を更新
			Dim pendingIndex() As Integer = Nothing
			' pendingIndex collects destination indices flagged Appended or Deleted, intLoopIndex
			' counts them, and iCount counts how many have been filled.
			Dim intLoopIndex As Integer = 0

			With destList
				' Nothing is scanned or written unless intStartIndex is at or below the last index
				' of destList. Otherwise the method returns 0.
				If (intStartIndex <= (.Count - 1)) Then
					' Example: destination flags [Modified, Appended, Registered, Deleted] scanned
					' from index 0 give pendingIndex = [1, 3].
					For i = intStartIndex To (.Count - 1)
						Select Case .Item(i).EditFlag
							Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
								ReDim Preserve pendingIndex(intLoopIndex)
								pendingIndex(intLoopIndex) = i
								intLoopIndex = intLoopIndex + 1
							Case Else
								'何もしない
						End Select
					Next

					' With no pending slot, sourceList is never read and 0 is returned.
					If intLoopIndex > 0 Then
						'機器設定から1件ずつデータを取得
						For Each sourceItem As DataObjectV34.Device.Address.CAbbr In sourceList
							' Only Update, DeleteAdd and Unknown source entries that also pass
							' IsEnableSendMode use up a slot. The move stops once the collected
							' slots are used.
							Select Case sourceItem.EditFlag
								' Select Case takes the first matching Case, so a Deleted source
								' entry stops here. That leaves Modified and Registered as the
								' only flags that reach the second Case.
								Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
									'追加、削除のレコードは対象外とする
								Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
									If IsEnableSendMode(sourceItem) = True Then
										' The bound check comes after the send-mode filter, so an
										' entry that is filtered out never ends the loop.
										If iCount >= intLoopIndex Then Exit For
										' The slot's AbbrNo is saved because ConvertItem
										' overwrites it with the source's. For example, slot "12"
										' filled from source "3" keeps AbbrNo "12", while
										' SendConfiguration.AddressInfo.AbbrNo takes the source's
										' value.
										Dim strAbbrNo As String = .Item(pendingIndex(iCount)).AbbrNo
										ConvertItem(sourceItem, .Item(pendingIndex(iCount)))
										.Item(pendingIndex(iCount)).AbbrNo = strAbbrNo
										iCount += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			' iCount is the number of slots overwritten and is never more than intLoopIndex.
			Return iCount
		End Function

		''' <summary>
		''' Returns False only when WhatIsMySendMode reports NotRegistered; every other send mode is
		''' accepted.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
			'※原本I-8.4-5 短縮宛先（一般宛先）の種別下記の場合、情報蔵へあげない
			Select Case source.WhatIsMySendMode()
				Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
			End Select

			Return True
		End Function

		''' <summary>
		''' 短縮アドレス種別の更新、項目コピーを行う
		''' </summary>
		''' <param name="source">機器設定</param>
		''' <param name="dest">情報倉庫</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
			' dest is ByRef, so a Nothing variable from the caller is replaced by the new object.
			If dest Is Nothing Then
				dest = New DataObjectV54.Device.Address.CAbbr()
			End If
			With dest
				' On an existing dest only the listed fields change. ReferLicence is the only
				' nested object replaced, and all other nested objects are written in place.
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				'参照権限設定
				.ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence()
				' Of the refer licence, only ReferPossibleLevel comes from source; the mode and
				' group number are always these constants.
				.ReferLicence.UseReferLicence = "Level"	'固定
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"		'固定

				'短縮情報
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup
					'登録者名の設定が行われている場合の通知メール設定の情報
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With
					'登録者名の設定が行われている場合の通知メール件名、本文
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					'宛先セット数,送信対象スキャナ宛先セット数
					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'宛先情報　セット内容
					With .AddressInfo
						'送信手段
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'■E-Mail送信（E-Mail共通設定）
						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

						'■FTPサーバー
						With .FtpServerMode
							' FTP credentials and connection fields are copied verbatim, with no
							' conversion.
							.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
							.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
							.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
							.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
							.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
							.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
							.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
						End With

						'■SMB
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'■BOX
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'■FAX
						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						'■I-FAX
						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						'■SIP-FAX
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						'■IP-FAX
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						'■WebDAV
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						'短縮No
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						'短縮グループNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						'1.41(5.0eSP1対応) SMIMEテーブル項目追加
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo							'宛先番号
						' The S/MIME fields are written into dest's existing SmimeSetting object
						' in place.
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType						'宛先種別
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize								'証明書のデータサイズ
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData								'証明書データ
					End With
				End With

				'FAX通信設定
				With .FaxConfiguration
					' FAX settings are copied field by field, with no conversion.
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
					'FAX共通設定
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						'回線設定 -限定なし
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						'海外送信 -限定なし
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						'ECM設定
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						'V34 modem速度設定
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						'傷み度さ設定
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						'原稿枚数制限
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						'実行前枚数確認
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With
					'FAX送信モード
					With .FaxSendMode
						'簡易送信設定
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						'パスワード送信
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						'ポーリング送信
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						'Fコード送信
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						'ID送信設定
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						'タイマー送信設定
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							''時 分設定
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						'件名・本文編集設定
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						'Password設定
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With
					'I-FAX構成
					'受信設定/送信設定
					With .IfaxMode
						'機能利用可否設定
						With .Capability
							' The I-FAX capability and resolution values pass through
							' CCommon.ChengeBoolean, while the paper and compression flags are
							' copied as they are.
							.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
							'解像度機能設定
							With .ResolutionCapability
								.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With
							'ファクスで受信した原稿画像寸法を設定
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With
							'データ符号化機能設定
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With
				End With
				'編集フラグ
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			' The same object is both returned and left in the ByRef dest, so MoveCollection can
			' ignore the return value.
			Return dest
		End Function

	End Class
End Namespace
