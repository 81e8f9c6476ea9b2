' Converts V322 address-book abbreviation entries into their V70 form. ConvertItem does the
' field-by-field copy into a supplied or newly created V70 entry, and both collection methods rely
' on it. CreateCollection builds a fresh V70 collection from each V322 entry whose send mode
' passes IsEnableSendMode, keeping source order. MoveCollection instead writes eligible V322
' entries over existing V70 entries flagged Appended, starting its slot search at a given index,
' and reports how many it wrote. Edit flags and some capability values are mapped through helpers
' in Common.CCommon rather than assigned directly.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V322toV70.Address

	''' <summary>
	''' Holds only shared members and no fields, so every call depends only on its arguments.
	''' </summary>
	Public Class CAbbr

		#Region "ItemAbbr"

		''' <summary>
		''' 送信機能の有無を確認する
		''' </summary>
		''' <param name="source"></param>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
			' Decides whether a V322 entry is carried over: the entry's own WhatIsMySendMode
			' result is compared against the None and NotRegistered values, and any other mode
			' counts as sendable. Both CreateCollection and MoveCollection skip entries for which
			' this returns False.
			Dim _sendModeType As DataObjectV322.Device.Common.CEnumDefine.SendModeType

			' 送信モードを取得する
			_sendModeType = source.WhatIsMySendMode()

			' 送付先なし、サーバーにある場合は対象外とする
			If _sendModeType = DataObjectV322.Device.Common.CEnumDefine.SendModeType.None OrElse _sendModeType = DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _sendModeType = DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered Then
				Return False
			End If

			Return True
		End Function

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

			' dest is ByRef, so when the caller passes Nothing the new entry is written back to
			' the caller's variable as well as returned; when dest already exists its fields are
			' overwritten in place and fields not listed below keep their old values.
			If dest Is Nothing Then
				dest = New Device.Address.CAbbr
			End If

			' Nested objects such as SendConfiguration, FaxConfiguration and their sub-objects are
			' not created here but dereferenced directly, so they must already exist on dest, and
			' likewise on source, or a NullReferenceException is thrown.
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is always replaced with a new object rather than filled in place:
				' only ReferPossibleLevel comes from the source, while the mode string and the
				' group number are fixed values independent of the source.
				.ReferLicence = New Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0" ' デフォルト：0 

				With .SendConfiguration
					' Send settings are copied value for value, covering the target address type
					' and every transport variant (email, FTP, SMB, box, fax, Internet fax, SIP
					' fax, IP address fax, WebDAV) whatever SendMode is selected, so unused
					' variants are carried across too.
					.SendGroup = source.SendConfiguration.SendGroup
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With
					.TargetAddressType = source.SendConfiguration.TargetAddressType
					With .AddressInfo
						.SendMode = source.SendConfiguration.AddressInfo.SendMode
						.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
						.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
						.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
						.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
						' CertSize is assigned from the source, not recomputed from CertData, so
						' the two agree in the result only as far as they agreed in the source.
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				With .FaxConfiguration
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
					With .IfaxMode.Capability
						' Internet fax capability and resolution values pass through
						' Common.CCommon.ChengeBoolean to fill the Boolean Is-prefixed V70
						' properties, whereas the paper-width and compression flags below are
						' assigned directly.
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

				' The edit flag is mapped by Common.CCommon.GetEditFlag into the V70 enumeration;
				' MoveCollection reads flags on both sides to pick slots and entries.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest

		End Function

		''' <summary>
		''' 全項目変換処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection

			' 1.新しい変換先のコレクションを作成する
			Dim _convertedList As New Device.Address.CAbbrCollection

			' 2.ソースリストから、変換先のリストへ変換する
			For Each _addressNo As DataObjectV322.Device.Address.CAbbr In sourceList
				' 1レコードの中身を変換する
				If (IsEnableSendMode(_addressNo) = True) Then
					' 3.1 レコードの変換処理
					_convertedList.Add(ConvertItem(_addressNo, Nothing))
				End If
			Next

			' 6.すべてが終わったら変換されたコレクションを返す
			Return _convertedList
		End Function

		''' <summary>
		''' データの移し変え処理
		''' </summary>
		''' <param name="sourceList">移し変え元</param>
		''' <param name="destList">移し変え先</param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Fills previously appended V70 slots with V322 data. First pass: scan destList from
			' intStartIndex to its end and record the index of each entry whose EditFlag is
			' Appended. Second pass: walk sourceList in order and copy each eligible entry into
			' the next recorded slot. The returned count tells the caller how many slots were
			' written; recorded slots beyond that count keep their old contents.
			Dim _intTypeIndex As Integer
			' Starts as Nothing and grows by one element per matching slot, so it holds exactly
			' _intIndexCount indices in ascending order.
			Dim _intIndexList() As Integer = Nothing
			Dim _intIndexCount As Integer = 0
			Dim _intcount As Integer = 0

			' Also covers an empty destList, whose Count - 1 is -1, so any non-negative start
			' index skips both passes.
			If intStartIndex <= destList.Count - 1 Then
				' 2.1 移し変え先より、分岐処理：移し変えモード・編集フラグの確認
				For _intTypeIndex = intStartIndex To destList.Count - 1

					Select Case destList.Item(_intTypeIndex).EditFlag
						Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Appended
							' ReDim Preserve enlarges the array to _intIndexCount + 1 elements
							' while keeping earlier indices, e.g. the second match turns a
							' one-element array into two.
							ReDim Preserve _intIndexList(_intIndexCount)
							_intIndexList(_intIndexCount) = _intTypeIndex
							_intIndexCount += 1
					End Select

				Next

				' Without any appended slot there is nowhere to write, so sourceList is not even
				' iterated.
				If _intIndexCount > 0 Then
					' Source entries are taken in order, each into the next free slot, but only if
					' flagged NONE, DELETE_ADD or MODIFY and sendable. If there are more such
					' entries than free slots, the remaining entries are not moved, so the
					' count stays within the free slots.
					For Each _sendAddress As DataObjectV322.Device.Address.CAbbr In sourceList
						Select Case _sendAddress.EditFlag

							' Only source entries whose EditFlag is Modified or Deleted are
							' considered; entries with other flags are passed over without using a
							' slot.
							Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified,
									DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted,
									DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

								' 2.2 データタイプの判別処理
								If (IsEnableSendMode(_sendAddress) = True) Then
									' Checked only for flagged, sendable entries and before
									' converting, so other entries never consume a slot, and the
									' loop ends as soon as the last recorded slot has been filled.
									If _intcount >= _intIndexCount Then
										Exit For
									End If
									' 2.3 移し変え処理
									ConvertItem(_sendAddress, destList(_intIndexList(_intcount)))
									' Serves both as the number of entries moved and as the
									' position in _intIndexList of the next free slot.
									_intcount += 1
								End If

						End Select

					Next

				End If
			End If

			' Example: with free slots at 4 and 7 and two eligible source entries, the first goes
			' to slot 4, the second to slot 7, and 2 is returned. Returns 0 when no slot is free
			' or intStartIndex is past the last index of destList.
			Return _intcount
		End Function
		#End Region

	End Class

End Namespace
