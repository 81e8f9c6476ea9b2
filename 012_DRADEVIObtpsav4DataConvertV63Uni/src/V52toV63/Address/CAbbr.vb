' Converts V52 address book entries into V63 entries. CreateCollection and MoveCollection both
' filter entries through IsEnableSendMode and map fields one by one with ConvertItem.
' CreateCollection appends to a new collection, while MoveCollection overwrites chosen slots of an
' existing one. The two Convert overloads take a separate route: they start from V63 defaults,
' copy by reflection and apply no send-mode filter. Every path sets the V63 edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV63
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Service.Common


Namespace V52toV63.Address
	''' <summary>
	''' Converts v52 address book entries into v63 entries, either as a new collection or by
	''' overwriting existing destination slots.
	''' </summary>
	Public Class CAbbr

#Region "Collection"
		''' <summary>
		''' Entries that fail IsEnableSendMode are skipped, so the result can be shorter than
		''' sourceList, and positions need not line up with it.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection) As CAbbrCollection
			Dim abbrColl As New CAbbrCollection
			For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr In sourceList
				'送信モードが変換後に未使用になる場所(web)は削除するので生成しない
				If IsEnableSendMode(abbr) Then
					abbrColl.Add(ConvertItem(abbr, Nothing))
				Else
					'生成しない
				End If

			Next
			Return abbrColl
		End Function

		''' <summary>
		''' Returns how many destination slots were overwritten. Slots from intStartIndex onward are
		''' picked by their V63 flag, Modified or Registered. Source entries qualify when flagged
		''' Registered, Modified or Deleted and when they also pass the send-mode filter.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			'
			'  アドレス帳の場合、最初に 非公開レコードのはじめの１件目と、削除公開レコードをすべて　変換先に移し
			'  それ以降は、反映レコードの上書きが出来るだかい、インデックスプロパティをキーサーチにて行なう
			'
			'  SV5100 > v63
			'　- アドレス帳での変更
			'  保存通し番号の連番化に伴う旧VerのDeleteレコードは、全てインデックス1より移している。
			'
			Dim abbrNoList() As Integer '反映すべきレコードのインデックス番号をセットする配列
			Dim count As Integer = 0 '反映レコードの数
			Dim CounterOrg As Integer = 0 '反映元レコード数をモニターするカウンタ
			Dim destCol As CAbbrCollection = destList

			Dim i As Integer = 0 '反映すべきレコードのインデックス番号をセットするカウンタ
			Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr
			' Nothing is written unless intStartIndex is at most Count - 1; otherwise 0 is
			' returned and destList is unchanged.
			If intStartIndex <= destCol.Count - 1 Then
				' Example: with intStartIndex 2 and destination flags Registered, Appended,
				' Modified at indices 2 to 4, abbrNoList becomes 2, 4 and count is 2. A third
				' qualifying source entry then ends the loop.
				For i = intStartIndex To destCol.Count - 1
					Select Case destCol(i).EditFlag
						Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
							' The array grows by one per matching slot. It stays Nothing when
							' nothing matches, so count, not the array, gates the next step.
							ReDim Preserve abbrNoList(count)
							abbrNoList(count) = i
							count += 1
					End Select
				Next
				If count > 0 Then
					For Each abbr In sourceList
						Select Case abbr.EditFlag
							Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
								'送信モードが変換後に未使用になる場所(web)は削除するので生成しない
								If IsEnableSendMode(abbr) Then
									' CounterOrg advances only when a slot is written, so filtered
									' entries leave no gap: the n-th converted entry lands in slot
									' abbrNoList(n-1). Qualifying source entries beyond count are
									' not written. When the slot already holds an object,
									' ConvertItem fills that object in place.
									If CounterOrg >= count Then Exit For
									' The object already in the slot is written into, so it keeps
									' its place in destList while its fields take the source
									' values.
									ConvertItem(abbr, destCol.Item(abbrNoList(CounterOrg)))
									CounterOrg += 1
								Else
									'生成しない
								End If
						End Select
					Next
				End If
			End If
			' This clears only the local alias. The caller's destList still refers to the same
			' collection.
			destCol = Nothing
			Return CounterOrg

		End Function


		''' <summary>
		''' v52の送信モードの中で、v63(newWEB)に使われるモードだったらTrue
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean

			' Smb and NotRegistered modes return False, so both collection methods drop those
			' entries. Every other mode returns True.
			Select Case source.WhatIsMySendMode()
				Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.Smb, DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
				Case Else
					Return True
			End Select
		End Function

#End Region

		''' <summary>
		''' Fills dest field by field, creating it when it is Nothing. Because dest is ByRef, a
		''' caller's Nothing variable receives the new entry. source and every nested configuration
		''' object must be non-Nothing, since each is read without checks.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr


			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr()


			' d is the same object as dest; the alias only shortens the assignments below.
			Dim d As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr = dest

			'個別転送と言語転送がある場合
			d.AbbrNo = source.AbbrNo
			d.Name = source.Name
			d.SearchKey = source.SearchKey
			d.IsWellUse = source.IsWellUse
			d.EnableCommunicationSetting = source.EnableCommunicationSetting

			' A new CReferLicence replaces any that dest held. The result therefore always uses
			' Level mode with group "0" and the source's possible level, whatever dest held
			' before.
			d.ReferLicence = New CReferLicence()
			'ユーザー認証されているか？
			'使用する場合→LevelはReferPossibleLevelの値を、GroupNoは0を採用する
			'使用しない場合→LevelCharacterはsource.ReferLicence.ReferPossibleLevel(level1~5)の場合はLevelを設定する。(level0の時のみ　Codeを設定)
			d.ReferLicence.UseReferLicence = "Level"
			d.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			d.ReferLicence.ReferGroupNo = "0"

			' Nested send settings are written into dest's existing sub-objects rather than
			' replacing them, so any member not listed here keeps dest's current value.
			With d.SendConfiguration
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

					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
					.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
					.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
					.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
					.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
					.SmimeData = source.SendConfiguration.AddressInfo.SmimeData


				End With

			End With

			' Fax settings follow the same pattern, writing into dest's existing FaxConfiguration
			' sub-objects.
			With d.FaxConfiguration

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
							' The V52 resolution flags are strings. ChengeBoolean maps them to the
							' V63 Booleans, so an empty string becomes False instead of reaching
							' CBool.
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


			d.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

		' ----
		' '0' -> False
		' '1' -> True
		' ''  -> False
		'
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' The empty-string check must come first, because CBool("") throws
			' InvalidCastException.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True", "False" and numeric text, so "1" gives True and "0" gives
				' False. Any other text throws InvalidCastException, which is not caught here.
				Return CBool(strParam)
			End If

		End Function

		''' <summary>
		''' Collection用
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection) As CAbbrCollection
			' Unlike CreateCollection, this converts every source entry, including those
			' IsEnableSendMode would drop. The result therefore has the same length and order as
			' sourceList.
			Dim destList As New CAbbrCollection
			Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr
			For Each sourceItem In sourceList
				destList.Add(Convert(sourceItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Item用
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
			' Defaults are applied before the transfer, so any member the transfer leaves alone
			' keeps its V63 default.
			dest.SetDefault(True)

			Dim destObject As Object = dest
			CTransferByReflection.Transfer(source, destObject)
			' EditFlag is assigned after the transfer, so the result carries the mapped V63 flag
			' whatever the transfer set.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class
End Namespace
