' Converts address book entries from the version 4.2.1 data objects to version 5.4. One path
' copies fields explicitly through ConvertItem: CreateCollection builds a new list, and
' MoveCollection overwrites edit-flagged entries of an existing list in place. Both skip entries
' whose send mode is not registered. The other path, the Convert overloads, starts each result
' from defaults and copies matching properties by reflection, with no send-mode filter. Every path
' finishes by mapping the edit flag through the shared helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine

Namespace V421toV54.Address
''' -----------------------------------------------------------------------------
''' Project	 : SETTING_COLLECTION
''' Class	 : DataConvertV54.UnityToUnity.V421toV54.Address.CAbbr
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''  CAbbrのデータコンバートをするクラス
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CAbbr

#Region "Public Methods"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データコレクションを作成する
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後のデータコレクション</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

		' Entries whose send mode is not registered are left out, so the result can be shorter
		' than the source: five entries with two unregistered give three.
		Dim dest As New DataObjectV54.Device.Address.CAbbrCollection

		For Each item As DataObjectV421.Device.Address.CAbbr In sourceList
			If CAbbr.IsEnableSendMode(item) Then
				' Each kept entry becomes a new object because the destination passed in is
				' Nothing.
				dest.Add(CAbbr.ConvertItem(item, Nothing))
			End If
		Next

		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' コレクション変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <param name="destList">変換先</param>
	''' <param name="intStartIndex">データコレクションの始まり</param>
	''' <returns>変換後のデータコレクション</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, _
											ByRef destList As DataObjectV54.Device.Address.CAbbrCollection,
											ByVal intStartIndex As Integer) As Integer

		Dim i As Integer
		Dim intIndex As Integer
		' intTargetIndex holds the destination positions to overwrite, and intTargetCount is its
		' length. intExecuteIndex counts the conversions done and doubles as the next target to
		' use.
		Dim intTargetIndex() As Integer = Nothing
		Dim intTargetCount As Integer
		Dim intExecuteIndex As Integer

		intTargetCount = 0
		intExecuteIndex = 0

		With destList

			' When intStartIndex is past the last index of destList, the function exits with
			' its default return value of 0 and nothing is written.
			If intStartIndex >= .Count Then
				Exit Function
			End If

			' 現在の更新対象を見つける
			For i = intStartIndex To .Count - 1
				' Destination entries flagged Appended or Modified are the targets here. Positions
				' are collected in ascending order, and the array grows by one slot per hit.
				Select Case .Item(i).EditFlag
					Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
						ReDim Preserve intTargetIndex(intTargetCount)
						intTargetIndex(intTargetCount) = i
						intTargetCount += 1
				End Select
			Next i

			If intTargetCount > 0 Then

				' 更新
				For Each source As DataObjectV421.Device.Address.CAbbr In sourceList

					' Qualifying sources are Registered, Appended or Modified entries that also
					' pass the send-mode check. The n-th qualifying source overwrites the
					' destination entry at the n-th target position.
					Select Case source.EditFlag
						Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

							' Once all target positions are used, the move stops.
							If IsEnableSendMode(source) Then
								' The limit check sits inside the send-mode test, so filtered-out
								' sources never use up a target. For example, with targets {2, 4}
								' and sources A (Modified), B (unregistered), C (Registered) and D
								' (Appended), A goes into 2 and C into 4. The loop then stops at D
								' and returns 2.
								If intExecuteIndex >= intTargetCount Then Exit For
								ConvertItem(source, .Item(intTargetIndex(intExecuteIndex)))
								intExecuteIndex += 1
							End If

					End Select
				Next source

			End If

		End With

		' This is the number of destination entries overwritten, at most intTargetCount.
		Return intExecuteIndex

	End Function

	''' <summary>
	''' Returns False only when the entry reports NotRegistered as its send mode, and True for every
	''' other mode. It is the filter shared by CreateCollection and MoveCollection.
	''' </summary>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV421.Device.Address.CAbbr) As Boolean
		Dim SendMode As DataObjectV421.Device.Common.CEnumDefine.SendModeType
		SendMode = source.WhatIsMySendMode()
		Select Case SendMode
			Case  DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
				DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered

				Return False
		End Select

		Return True
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' アイテム変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <returns>変換後のデータ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, _
										 ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

		' dest is ByRef, so a new entry created here is also assigned to the caller's variable. An
		' existing entry, as passed by MoveCollection, is overwritten in place.
		If dest Is Nothing Then
			dest = New DataObjectV54.Device.Address.CAbbr
		End If

		With dest

			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey

			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting

			'ユーザー認証
			'項目変更 v4.2.1.1 -->
			.ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
			'項目変更 v4.2.1.1 <--
			.ReferLicence.UseReferLicence = "Level"
			' Reference licensing is rebuilt on a new object each time. The mode is fixed to
			' "Level" and the group to "0", and only the possible level comes from the source.
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"

			With .SendConfiguration

				' Send settings are written field by field into dest's existing nested objects, so
				' those sub-objects keep their identity. Any field not listed keeps the value it
				' already had.
				.SendGroup = source.SendConfiguration.SendGroup
				'アドレスデータを設定する
				With .NotificationMode
					.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

					With .EmailMode
						.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
				End With '.NotificationMode

				'アドレスデータを設定する
				With .EmailInfo
					.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
					.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
				End With '.EmailInfo

				.TargetAddressType = source.SendConfiguration.TargetAddressType
				'宛先データを設定する
				With .AddressInfo
					.SendMode = source.SendConfiguration.AddressInfo.SendMode
					'Eメール【項目変更 v4.2.1.1】
					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

					End With
					'FTPサーバー
					With .FtpServerMode
						.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
						.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
						.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
						.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
						.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
						.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
						.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
					End With 'ftpservermode
					'SMB
					With .SmbMode
						.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
						.User = source.SendConfiguration.AddressInfo.SmbMode.User
						.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With 'smbmode
					'boxmode
					With .BoxMode
						.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With 'boxmode
					'faxmode
					With .FaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With 'faxmode
					'Ifaxmode
					With .IfaxMode
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With 'ifaxmode
					'sipfaxmode
					With .SipFaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With 'sipfaxmode
					'ipaddressfaxmode
					With .IPAddressFaxMode
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With 'ipaddressfaxmode
					'Webdavmode
					With .WebDavMode
						.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
						.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
						.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
						.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
						.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
						.User = source.SendConfiguration.AddressInfo.WebDavMode.User
					End With

					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

					'S/MIME【項目変更 v4.2.1.1】
					'S/MIME 証明書 --> このデータコピーは必要なくなったと思われる(これは所属しているGroupアドレス帳のアイテムが設定されている場合のみ有効なため)
					' でもなぜ証明書設定だけがコピーされているのかは不明。(ひょっとして S/MIMEのGroup証明書変更は Address帳側から変更できるため??? なら元となるAddress帳で　共通となるData.certを編集しなければいけないし)
					.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
					.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
					.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
					.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
					.SmimeData = source.SendConfiguration.AddressInfo.SmimeData  '//同じデータが設定されっぱなし.

				End With '.AddressInfo

			End With 'SendConfiguration
		End With 'dest

		' Fax settings are written after the With dest block, but still into dest's existing
		' sub-objects.
		With dest.FaxConfiguration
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

				' ECM may be off only when V.34 is also off. If IsV34ModemOFF is False and
				' IsEcmOFF is True, ECM is turned back on; if IsV34ModemOFF is True, the copied
				' ECM value is kept.
				If Not .IsV34ModemOFF AndAlso .IsEcmOFF Then
					.IsEcmOFF = False
				End If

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
				'ポーリング電文有効は変更不可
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

					' The resolution flags arrive as strings in the source and are turned into
					' Booleans by ChengeBoolean, so an empty value becomes False.
					With .ResolutionCapability

						'DB未対応 V4.2.1.0 on 20110422 -->
						.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
						.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
						.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
						.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
						.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

					End With 'ResolutionCapability

					With .PaperCapability
						.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
						.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 ''GH12V12と設定UTの仕様が異なる
						.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 ''GH12V12と設定UTの仕様が異なる
					End With 'PaperCapability

					With .Compression
						.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
						.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
						.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
						.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
					End With
				End With 'Capability 
			End With 'IfaxMode
		End With 'FaxConfiguration


		'編集フラグ
		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		' The returned object is the same one left in dest, so callers may use either.
		Return dest
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Boolean型に変換する
	''' </summary>
	''' <param name="strParam">String型データ</param>
	''' <returns>Boolean型データ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Private Shared Function ChengeBoolean(strParam As String) As Boolean

		' In Visual Basic, comparing with "" is also true for Nothing, so a missing value gives
		' False. Any other string goes through Visual Basic's implicit String-to-Boolean
		' conversion, where "True" and "False" map directly.
		If strParam = "" Then
			Return False
		Else
			Return strParam
		End If

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データコレクションを変換する（Optimam用）
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後のデータコレクション</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

		Dim dest As New DataObjectV54.Device.Address.CAbbrCollection

		' Unlike CreateCollection, no send-mode filter is applied, so every source entry yields
		' exactly one result entry in the same order.
		For Each item As DataObjectV421.Device.Address.CAbbr In sourceList
			dest.Add(CAbbr.Convert(item))
		Next

		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データを変換する（Optimam用）
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns>変換後のデータ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

		Dim dest As New DataObjectV54.Device.Address.CAbbr()

		' Defaults are set before the reflection copy, so properties the copy does not fill keep
		' their default values. Reversing the order would overwrite the copied values with
		' defaults.
		dest.SetDefault(True)
		CTransferByReflection.Transfer(source, CObj(dest))

		' The edit flag is set after the reflection copy so that the mapped version 5.4 flag
		' replaces whatever the copy wrote.
		With dest
			'編集フラグ
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest

	End Function

#End Region

End Class
End Namespace
