' Converts address book entries from the V66s data objects into the V74 ones by two paths.
' CreateCollection and MoveCollection go through ConvertItem, which maps each field by hand and
' skips entries whose send mode is NotRegistered. MoveCollection overwrites destination entries
' flagged appended or deleted, in order, and keeps each one's existing AbbrNo. The two Convert
' overloads instead start from a defaulted V74 entry, hand the copying to
' CTransferByReflection.Transfer, and do no send-mode filtering. Both paths set the edit flag
' through CCommon.GetEditFlag.
#Region " CAbbr "

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66stoV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace V66stoV74.Address
	''' <summary>
	''' コピーマシン用　アドレス帳情報の変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr
		''' <summary>
		''' アドレス情報リスト作成
		''' </summary>
		''' <param name="sourceList">変換元　アドレス帳情報</param>
		''' <returns>変換後アドレス帳情報リスト</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.Address.CAbbrCollection) As CAbbrCollection
			' Only entries passing IsEnableSendMode are converted, so the result can be shorter
			' than sourceList, and order is kept. Example: with three source entries where the
			' second is NotRegistered, the result holds converted copies of the first and third.
			Dim returnList As New CAbbrCollection
			For Each givObj As DataObjectV66s.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(givObj) = True Then
					returnList.Add(ConvertItem(givObj, Nothing))
				End If
			Next
			Return returnList
		End Function
		''' <summary>
		''' データコレクションの追加・変更・削除されたデータをリスト内に格納順で移動する
		''' </summary>
		''' <param name="sourceList">変換元アドレス帳リスト</param>
		''' <param name="destList">変換後アドレス帳リスト</param>
		''' <param name="intStartIndex">変換を開始するインデックス値</param>
		''' <returns>成功した変換件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.Address.CAbbrCollection, _
						  ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intIndex As Integer
			' intChangedIndex collects the destination positions that may be reused and grows by
			' one through ReDim Preserve per match. intChangedCount is its length, and intCount is
			' both the cursor into it and the return value.
			Dim intChangedIndex() As Integer = Nothing
			Dim intChangedCount As Integer = 0
			Dim intCount As Integer = 0
			Dim givObj As DataObjectV66s.Device.Address.CAbbr

			With destList
				'前段で変換された数を確認
				If intStartIndex <= .Count - 1 Then
					' Only destination entries already flagged Appended or Deleted become slots;
					' entries before intStartIndex and entries with any other flag are never
					' written.
					For intIndex = intStartIndex To .Count - 1
						'addition and delete
						Select Case .Item(intIndex).EditFlag
							Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
								'add
								ReDim Preserve intChangedIndex(intChangedCount)
								intChangedIndex(intChangedCount) = intIndex
								intChangedCount += 1
						End Select
					Next

					'Edit
					If intChangedCount > 0 Then
						' Example: slots {1, 3} were found, and sourceList has a Modified entry
						' with a NotRegistered send mode followed by two Appended entries with
						' other modes. The first is skipped, the next two overwrite positions 1
						' and 3, and 2 is returned.
						For Each givObj In sourceList
							Select Case givObj.EditFlag
								Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
									' The send-mode test comes before the count test, so a skipped
									' entry uses up no slot.
									If IsEnableSendMode(givObj) = True Then
										If intCount >= intChangedCount Then Exit For
										' ConvertItem writes AbbrNo from the source, so the slot's
										' number is saved here and restored right after. The
										' destination entry keeps its own number while all its
										' other converted fields come from the source.
										Dim strAbbrNo As String = .Item(intChangedIndex(intCount)).AbbrNo
										ConvertItem(givObj, .Item(intChangedIndex(intCount)))
										.Item(intChangedIndex(intCount)).AbbrNo = strAbbrNo
										intCount += 1
									End If
							End Select
						Next
					End If
				End If
			End With
			' This is the number of slots overwritten; it is 0 when intStartIndex is past the end
			' or no slot is flagged.
			Return intCount
		End Function
		''' <summary>
		''' 変換元がコピーマシンで利用可能な送信モードか確認する
		''' </summary>
		''' <param name="source">変換元アドレス帳</param>
		''' <returns>利用可能な場合：true</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66s.Device.Address.CAbbr) As Boolean
			' Only a NotRegistered send mode makes an entry unusable; every other mode value
			' returns True.
			Select Case source.WhatIsMySendMode
				Case DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function
		''' <summary>
		''' アドレス帳変換関数（個数指定）
		''' </summary>
		''' <param name="source">変換元情報</param>
		''' <param name="dest">変換後情報</param>
		''' <returns>変換後情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.Address.CAbbr, ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
			' dest is ByRef, so an entry created here is also stored into the caller's variable.
			' An existing entry passed in, as MoveCollection does, is updated in place.
			If dest Is Nothing Then
				dest = New DataObjectV74.Device.Address.CAbbr
			End If
			With dest

				'set
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				'Edd strat 2011/01/07 009015
				'v4用設定値変換
				.ReferLicence = New CReferLicence
				' ReferLicence is replaced by a new object rather than copied. The licence mode is
				' fixed to "Level" and the group number to "0", and only the possible level comes
				' from the source.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				' The send, FTP, SMB, box, fax, WebDAV and S/MIME values below are copied one by
				' one into nested objects dest already holds. A Nothing nested object on either
				' side ends the conversion with a NullReferenceException.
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
						'Edd end  2011/01/07 009015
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
						' These AbbrNo and GroupAbbrNo values inside AddressInfo are separate from
						' the entry's own AbbrNo, which MoveCollection restores; these two always
						' come from the source.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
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
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The source holds each resolution flag as text while V74 holds a
								' Boolean, so each one goes through ChengeBoolean.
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
				' The edit flag is set last through CCommon.GetEditFlag, so the V74 flag follows
				' the source's V66s flag.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function
		''' <summary>
		''' "true","false"操作
		''' </summary>
		''' <param name="strParam">変換前情報</param>
		''' <returns>変換後情報</returns>
		''' <remarks></remarks>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' An empty or Nothing string gives False, because VB string equality treats Nothing as
			' empty. Other text goes to CBool, which accepts "True" or "False" in any letter case
			' and numeric text (non-zero is True), and throws InvalidCastException on anything
			' else.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function

		''' <summary>
		''' アドレス帳変換関数（リスト指定）
		''' </summary>
		''' <param name="sourceList">変換元アドレス帳リスト情報</param>
		''' <returns>変換後アドレス帳リスト情報</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV66s.Device.Address.CAbbrCollection) As CAbbrCollection
			' Unlike CreateCollection, this converts every source entry, NotRegistered ones
			' included, each through the single-entry Convert.
			Dim destList As New CAbbrCollection
			For Each srcAbbr As DataObjectV66s.Device.Address.CAbbr In sourceList
				destList.Add(Convert(srcAbbr))
			Next
			Return destList
		End Function
		''' <summary>
		''' アドレス帳変換関数
		''' </summary>
		''' <param name="source">変換元アドレス帳情報</param>
		''' <returns>変換後アドレス帳情報</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV66s.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
			Dim dest As New DataObjectV74.Device.Address.CAbbr
			' SetDefault runs before the transfer, so any value the transfer writes replaces the
			' default.
			dest.SetDefault(True)
			' Transfer takes its target as an Object, so dest is passed through this Object
			' variable, which refers to the same entry.
			Dim obj As Object = dest
			CTransferByReflection.Transfer(source, obj)
			' The edit flag is set after the transfer, so the GetEditFlag mapping replaces
			' whatever value the transfer left there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
#End Region
