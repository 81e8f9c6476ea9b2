' Converts V30 abbreviated-address records into V72 ones, either into a new collection or by
' overwriting entries already in a V72 collection. Both collection paths filter sources through
' IsEnableSendMode and pass each kept record to ConvertItem. ConvertItem copies fields one by one
' into the destination and creates the destination when none is given. CreateCollection converts
' every source whose send mode passes the filter. MoveCollection also filters on edit flag and
' reuses only destination slots marked Appended or Modified at or after a start index, pairing
' them with sources in order.
Imports V3Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V4Address = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V30toV72.Address
	''' <summary>
	'''短縮データを変換するクラスです。
	''' </summary>
	Public Class CAbbr

		''' <summary>
		'''短縮データを生成します。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V3Address.CAbbrCollection) As V4Address.CAbbrCollection
			' Sources that fail the send-mode check are dropped, so the result can be shorter than
			' sourceList; an empty source gives an empty collection.
			Dim resultList As New V4Address.CAbbrCollection
			For Each source As V3Address.CAbbr In sourceList

				If IsEnableSendMode(source) Then
					' Passing Nothing makes ConvertItem build a new V72 record for each kept
					' source.
					resultList.Add(ConvertItem(source, Nothing))
				End If

			Next
			Return resultList
		End Function

		''' <summary>
		'''短縮データを移行します。
		''' </summary>
		''' <param name="sourceList">移行元コレクション</param>
		''' <param name="destList">移行先コレクション</param>
		''' <param name="intStartIndex">変換開始位置</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V3Address.CAbbrCollection, ByRef destList As V4Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' intArray grows by one element per eligible destination slot and holds their indexes
			' in ascending order. intCount is its length, and intEditCount counts the slots
			' already overwritten, which is also the return value.
			Dim intArray() As Integer = Nothing
			Dim intCount As Integer = 0
			Dim intEditCount As Integer = 0

			Dim intDestIndex As Integer
			With destList
				' Runs only when intStartIndex is at most the last destination index; otherwise
				' nothing changes and 0 is returned.
				If intStartIndex < .Count Then
					For intDestIndex = intStartIndex To .Count - 1
						Select Case .Item(intDestIndex).EditFlag
							' Only destination entries flagged Appended or Modified are reused;
							' entries with other flags are left untouched.
							Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
								' ReDim Preserve enlarges the array by one while keeping the
								' indexes gathered so far.
								ReDim Preserve intArray(intCount)
								intArray(intCount) = intDestIndex
								intCount += 1
						End Select
					Next

					' With no eligible slots the sources are not read at all and 0 is returned.
					If intCount > 0 Then
						For Each source As V3Address.CAbbr In sourceList

							Select Case source.EditFlag
								' A source is taken only if its V30 edit flag is Registered,
								' Appended or Modified and its send mode passes IsEnableSendMode;
								' skipped sources do not use up a slot.
								Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
									If IsEnableSendMode(source) Then
										' The slot check runs before conversion, so once every
										' slot is filled the next qualifying source ends the loop.
										' Example: start 2, with destination flags at 2..4 of
										' Modified, Registered and Appended, gives slots {2, 4};
										' qualifying sources A, B and C put A into entry 2 and B
										' into entry 4, C exits the loop, and 2 is returned.
										If intEditCount >= intCount Then Exit For
										' The existing destination entry is passed as dest, so its
										' fields are overwritten and no record is added to the
										' collection.
										ConvertItem(source, .Item(intArray(intEditCount)))
										intEditCount += 1
									End If
							End Select

						Next
					End If
				End If
			End With
			Return intEditCount
		End Function

		''' <summary>
		'''SendModeに一貫性があるかどうか
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As V3Address.CAbbr) As Boolean
			' Send modes NotRegistered and NONE reject a record; any other value accepts it.
			Select Case source.WhatIsMySendMode()
				Case V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				 V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				 V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NONE
					Return False
				Case Else
					'V30は、正常
					Return True
			End Select
		End Function

		''' <summary>
		'''短縮データを変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Shared Function ConvertItem(ByVal source As V3Address.CAbbr, ByRef dest As V4Address.CAbbr) As V4Address.CAbbr
			' When dest is Nothing, a new V72 record is created and the caller's variable is set
			' to it through ByRef; otherwise the given record is overwritten.
			If dest Is Nothing Then
				dest = New V4Address.CAbbr
			End If

			' Scalar fields are copied directly, but the nested sections below are written in
			' place, so dest must already hold those sub-objects. The V3 edit flag is mapped last
			' through CCommon.GetEditFlag.
			With dest
				'アドレス
				.AbbrNo = source.AbbrNo
				'登録名
				.Name = source.Name
				'呼び出し文字
				.SearchKey = source.SearchKey
				'特定使用
				.IsWellUse = source.IsWellUse
				'通信設定
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'閲覧権限
				.ReferLicence = New V4Address.Parameter.CReferLicence
				' The reference licence object is replaced rather than updated. Its type is fixed
				' to "Level", its group number is fixed to "0", and only the possible level comes
				' from the source.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'宛先情報
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					'通知
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With

					'メール表題本文
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With


					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'宛先設定
					With .AddressInfo
						' Every send-mode section (email, FTP, SMB, box and the fax variants) is
						' copied whatever SendMode is set, so unused sections carry over as they
						' are in the source.
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'Email
						.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

						'Ftp
						With .FtpServerMode
							.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
							.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
							.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
							.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
							.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
							.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
							.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
							.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
						End With

						'Smb
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						'Box
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'Fax
						.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

						'Ifax
						.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

						'SipFax
						.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

						'IpFax
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						With .WebDavMode
						End With
					End With

				End With


				'FAX機能情報
				With .FaxConfiguration
					'FAXモード   
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'FAX共通設定
					With .FaxCommonMode
						'FAX機能対応状況
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability


						'使用回線
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

						End With
						'海外送信
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						'ECM
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						'V.34モデムOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
						'本体の内／外設定
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

						'原稿向き
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					'FAX送信機能設定
					With .FaxSendMode
						'クイック送信
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						'パスワード送信
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
						'ポーリング送信
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
						'Fコード
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
						'IDを付けて送信	
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
						'Timer
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With
						'SubAddress
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						'Password
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

					End With

					'IFAXモード
					With .IfaxMode

						'ファクス・機能対応状況
						With .Capability
							' IFAX capability and resolution values pass through
							' CCommon.ChengeBoolean, while the paper width and compression flags
							' below are copied directly.
							.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
							With .ResolutionCapability
								.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With
							With .PaperCapability
								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With
							With .Compression
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With

				End With

				'EditFlag
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With
			' The returned object is the same one the caller's dest now refers to.
			Return dest
		End Function

	End Class
End Namespace
