' Converts v3 abbreviated-number address entries into v4 entries, either as a fresh collection or
' by overwriting chosen items of an existing v4 collection. CreateCollection and MoveCollection
' both filter source entries through IsEnableSendMode and give each entry that passes to
' ConvertItem, which copies it field by field. CreateCollection passes Nothing, so ConvertItem
' builds a new v4 item. MoveCollection passes an existing destination item, which ConvertItem
' fills in place. ConvertItem ends by setting EditFlag from the source's flag, so items rewritten
' by MoveCollection take the flag of the source entry that filled them.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Namespace V31toV611.Address
	''' <summary>
	''' Address - Abbreviated Number
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr
		''' <summary>
		''' Returns a new collection with one converted item for each source entry that passes
		''' IsEnableSendMode, in source order. Unlike MoveCollection, this method ignores the
		''' source's EditFlag. An empty source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
			Dim d = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection()
			For Each s As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(s) = True Then
					' Passing Nothing makes ConvertItem allocate a new v4 item, and that item is
					' taken from the return value.
					d.Add(ConvertItem(s, Nothing))
				End If
			Next
			Return d
		End Function
		''' <summary>
		''' Writes converted source entries over existing destination items instead of adding new
		''' ones, and returns how many were written. Pairing is by order only: the first qualifying
		''' source entry goes into the first Added or Updated item found from intStartIndex on, the
		''' second into the second, and so on. Qualifying source entries beyond those items are
		''' not written.
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i As Integer
			' Stays Nothing until the first matching destination item is found. It is only read
			' when intUpdateCount is above zero, so it is never indexed while Nothing.
			Dim intTempIndexs() As Integer = Nothing
			' Counts the collected destination slots and is also the next free index in
			' intTempIndexs.
			Dim intUpdateCount As Integer = 0
			' Counts the source entries written so far and is also the index of the next slot in
			' intTempIndexs to fill.
			Dim intResult = 0
			With destList
				' The scan only runs when intStartIndex is at most Count - 1. Otherwise no item is
				' collected and the method returns 0.
				If intStartIndex <= (.Count - 1) Then
					' Example: destination flags Modified, other, Appended, Appended, other with
					' intStartIndex 1 give intTempIndexs = {2, 3} and intUpdateCount 2. Items
					' before the start index are never considered.
					For i = intStartIndex To .Count - 1
						If .Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended OrElse .Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified Then
							' Grows the array by one slot per match, so it holds exactly
							' intUpdateCount indexes in ascending order.
							ReDim Preserve intTempIndexs(intUpdateCount)
							intTempIndexs(intUpdateCount) = i
							intUpdateCount = intUpdateCount + 1
						End If
					Next
				End If

				If intUpdateCount > 0 Then
					' UnityCollectionから、追加＆更新されたデータを更新する
					For Each v As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
						' A source entry qualifies only when its own v3 EditFlag is Appended or
						' Modified and it also passes IsEnableSendMode. Entries with other flags
						' are skipped and use no slot.
						Select Case v.EditFlag
							Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
									DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
								' The intResult < intUpdateCount test stops writing once every
								' collected slot is used, which keeps intTempIndexs(intResult)
								' inside the array. Continuing the example, a third qualifying
								' source entry is not written and the method returns 2.
								If intResult < intUpdateCount AndAlso IsEnableSendMode(v) Then
									' The destination item is not Nothing here, because its
									' EditFlag was read during the scan. ConvertItem therefore
									' overwrites its fields in place instead of allocating, and
									' the return value is not needed.
									ConvertItem(v, .Item(intTempIndexs(intResult)))
									intResult = intResult + 1
								End If
						End Select
					Next
				End If

			End With

			' The result ranges from 0 up to intUpdateCount.
			Return intResult
		End Function

		''' <summary>
		''' チェックメソッド
		''' </summary>
		''' <param name="source">チェック対象アドレス帳情報</param>
		''' <returns>true / false</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean
			' Returns False only when WhatIsMySendMode is NotRegistered, because the first Case
			' matches that value. Every other send mode reaches Case Else and returns True.
			Select Case source.WhatIsMySendMode
				Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered				        '2:Fax送信
					Return False
				Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered					        '4:BOX番号則,6.IFax送信,7.IFax詳細
					Return True
				Case Else		'SendModeType.NotSend,SendModeType.PC_Share,SendModeType.NotSet 3:なし、5:未設定、6:パソコン個別設定
					Return True
			End Select
		End Function

		''' <summary>
		''' Copies one v3 entry into a v4 entry, creating dest when it is Nothing. Because dest is
		''' ByRef, the caller's variable also receives the new object. The nested With blocks write
		''' into the sub-objects dest already holds and do not create them.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
			With dest
				'NOは外部IFでは使う予定なし
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting			'2007.07.09 利用許可追加
				' ReferLicence is replaced with a new object on every call, so any licence
				' settings already on dest are discarded. Only ReferPossibleLevel comes from the
				' source; UseReferLicence and ReferGroupNo are set to fixed strings.
				.ReferLicence = New CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"
				With .SendConfiguration																	'送信設定情報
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
							' FTP and SMB user names and passwords are copied unchanged, like the
							' other fields.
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
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo			'2007.03.02
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo					'SMIME詳細
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType				'SMIME詳細
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize						'SMIME詳細
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData						'SMIME詳細
						' The SmimeSetting fields are copied one by one into dest's existing
						' SmimeSetting object, while SmimeData is assigned in a single step.
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With				'送信設定情報
				With .FaxConfiguration										'Fax設定情報
					With .NetworkFaxMode
						.Model = source.FaxConfiguration.NetworkFaxMode.Model
					End With
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						'追加		2007.01.18  QA[1229] 簡単システム設定で、同じ設定を送った時のエラーについて
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						'追加		20080702		V2.3.1 機能追加
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
						'追加		20080702		V2.3.1 機能追加
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With
					With .FaxSendMode
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend				'パスワード送信追加
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend	'アドレス帳インタフェース変換仕様ポーリングを追加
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
						With .Capability		'	Ifaxモード  ⇒（機能）
							' The Ifax capability and resolution flags go through
							' Common.CCommon.ChengeBoolean, while the paper-width and compression
							' flags below are copied directly.
							.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
							With .ResolutionCapability		'解像度(個数有り？)   
								.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
								.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
								.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
								.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
								.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
							End With
							With .PaperCapability			'用紙サイズ(個数有り？)

								.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
								.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
								.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
							End With
							With .Compression		'		圧縮  
								.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
								.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
								.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
								.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
							End With
						End With
					End With
				End With				'アドレスパラメータ情報
				' //2008.01.15 Unity向けI/FでEditFlagの概念を導入
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With
			' Returns the object held in dest. Its EditFlag was just mapped from the source's v3
			' flag through Common.CCommon.GetEditFlag, replacing whatever flag a reused
			' destination item had.
			Return dest
		End Function
	End Class

End Namespace
