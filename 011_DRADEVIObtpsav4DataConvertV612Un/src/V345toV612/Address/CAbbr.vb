' Converts address book entries from the V345 data objects into the V612 data objects, either as
' new collections or by writing into an existing V612 collection. CreateCollection and
' MoveCollection both use IsEnableSendMode to drop entries, then ConvertItem to copy each
' remaining entry field by field. MoveCollection reuses only destination entries flagged Modified
' or Appended and fills them in order. The two Convert overloads take a different path: they
' convert every entry with no send-mode filter and leave the copying to CTransferByReflection.
' Every path maps the edit flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V345toV612.Address

	''' <summary>
	''' アドレス帳変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

		''' <summary>
		''' 変換後の内部データ用のCAbbrCollectionオブジェクトを生成する
		''' </summary>
		''' <param name="sourceList">変換元CAbbrCollectionオブジェクト</param>
		''' <returns>変換後の内部データ用のCAbbrCollectionオブジェクト</returns>
		''' <remarks>
		''' PS上の内部データ処理では、データの内容は正規化された状態であることを前提とする。<br/>
		''' なので、変換も行なう。
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection

			' The result is always a new collection, and entries rejected by IsEnableSendMode are
			' dropped, so it can hold fewer items than sourceList. With four source entries, one
			' of them rejected, it holds three.
			Dim destList As New DataObjectV612.Device.Address.CAbbrCollection

			For Each item As DataObjectV345.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(item) Then
					' Passing Nothing makes ConvertItem allocate a fresh V612 object, and its
					' return value is what gets added.
					destList.Add(ConvertItem(item, Nothing))
				End If
			Next

			Return destList

		End Function

		''' <summary>
		''' data type for sharp 3.45 is not exist send mode．
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Unlike CreateCollection, this adds nothing to destList; it only overwrites entries
			' that are already in it.
			Dim i As Integer
			' j is both the index of the next free slot in aryIndex and the return value; it
			' starts at 0 by the Integer default.
			Dim j As Integer
			' aryIndex holds destination positions open for overwriting, in ascending order; it
			' stays Nothing when none qualify.
			Dim aryIndex As Integer() = Nothing
			Dim intAlive As Integer = 0


			' Nothing is copied unless intStartIndex is below destList.Count. With five
			' entries, for example, start 4 proceeds but start 5 returns 0.
			If intStartIndex < destList.Count Then

				'変換先データコレクションオブジェクトのインデックスを参照して、
				'対象インデックスを調べる
				'削除したデータは抽出しない
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
						DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
							' ReDim Preserve grows the array by one and keeps earlier slots. With
							' start 2 and only entries 2 and 4 flagged Modified or Appended,
							' aryIndex ends as {2, 4} and intAlive is 2.
							ReDim Preserve aryIndex(intAlive)
							aryIndex(intAlive) = i
							intAlive += 1
						Case Else
					End Select
				Next i

				' With no open slot the source is never read and 0 is returned.
				If intAlive > 0 Then
					'変換元データコレクションオブジェクトより
					'変換先データコレクションオブジェクトへのデータコピー
					For Each item As DataObjectV345.Device.Address.CAbbr In sourceList

						' Source entries with any other edit flag are skipped without using up a
						' slot.
						Select Case item.EditFlag
							Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
							DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
								' The j < intAlive test stops writing once every slot is used, and
								' later source entries are ignored. If fewer source entries
								' qualify than there are slots, the remaining slots keep their old
								' contents.
								If IsEnableSendMode(item) AndAlso j < intAlive Then
									' ConvertItem writes into the existing destination object in
									' place, so its position in destList is kept.
									ConvertItem(item, destList.Item(aryIndex(j)))
									j += 1
								End If

							Case Else
								'無処理
						End Select

					Next item
				End If

			End If

			'戻り値（取り込んだデータの個数）をセットします
			Return j
		End Function

		''' <summary>
		''' check type of send mode
		''' </summary>
		''' <param name="source"></param>
		''' <returns>GROUPSFC, OVERALL and ALLSFC return false，other return true</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean

			' False only when the source reports NotRegistered; every other send mode gives True.
			Select Case source.WhatIsMySendMode()
				Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered

					' When it is group , overall or all scan fax
					Return False
				Case Else
					Return True
			End Select

		End Function

		''' <summary>
		''' CAbbr変換
		''' </summary>
		''' <param name="source">変換元CAbbrオブジェクト</param>
		''' <param name="dest">変換先CAbbrオブジェクト</param>
		''' <returns></returns>
		''' <remarks>実体がNothingの場合、このメソッド内でnewする
		''' （2011/12/02追加修正　DataConvertV23になかったので追加）</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

			' dest is ByRef, so a caller's variable that held Nothing receives the new object. A
			' passed-in object is overwritten in place, and any member not assigned below keeps
			' its previous value.
			If dest Is Nothing Then dest = New DataObjectV612.Device.Address.CAbbr()

			With dest

				.AbbrNo = source.AbbrNo

				.Name = source.Name

				.SearchKey = source.SearchKey

				.IsWellUse = source.IsWellUse

				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'ReferLicence
				.ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence

				' ReferLicence is replaced by a fresh object. Only ReferPossibleLevel comes from
				' the source; UseReferLicence is always "Level" and ReferGroupNo is always "0",
				' whatever the source held.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

			   ' Only ReferLicence is recreated. SendConfiguration, FaxConfiguration and their
			   ' nested objects must already exist on dest, because their members are assigned one
			   ' by one.
			   With .SendConfiguration

					.SendGroup = source.SendConfiguration.SendGroup

					With .NotificationMode

						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					With .AddressInfo

						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						With .EmailMode
							.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
						End With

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

						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With

						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						With .FaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						End With

						With .IfaxMode
							.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						End With

						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With

						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With

						 With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						' This AbbrNo sits inside AddressInfo and is copied separately from the
						' entry's own AbbrNo.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

					End With

				End With

				'' Faxに固有の情報
				With .FaxConfiguration
					' The fax block follows the same pattern: each nested member on dest is
					' assigned from the matching member of the source.
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						With .Timer

							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour

								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With

						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
					End With

					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							With .ResolutionCapability
								' The source holds these resolution flags as strings, so each one
								' goes through ChengeBoolean to become a Boolean.
								.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

				' The edit flag is mapped last, through GetEditFlag, rather than copied directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With

			Return dest

		End Function

		''' <summary>
		''' Nothing compares equal to "" in Visual Basic, so both give False. Any other text goes to
		''' CBool: "True" gives True, "0" gives False, and text that is neither a boolean nor a
		''' number throws InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function

		''' <summary>
		''' CAbbrコレクション変換
		''' </summary>
		''' <param name="sourceList">変換元CAbbrオブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection

			' Every source entry is converted, with no send-mode filter, so the result has the
			' same count as sourceList, unlike CreateCollection.
			Dim destList As New DataObjectV612.Device.Address.CAbbrCollection

			For Each source As DataObjectV345.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		''' <summary>
		''' CAbbr変換
		''' </summary>
		''' <param name="source">変換元CAbbrオブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

			Dim dest As New DataObjectV612.Device.Address.CAbbr

			' Any member that the transfer does not assign keeps the value SetDefault gave it.
			dest.SetDefault(True)

			CTransferByReflection.Transfer(source, CObj(dest))

			' Setting the edit flag after the transfer ensures the mapped value replaces whatever
			' the transfer left there.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function
	End Class

End Namespace
