' Converts v5.0 address book abbreviation entries into v5.4 entries. CreateCollection and
' MoveCollection both drop entries that IsEnableSendMode rejects and copy the rest field by field
' through ConvertItem. CreateCollection builds a new v5.4 collection, while MoveCollection
' overwrites reusable slots of an existing one. The Convert overloads skip that filter: they set
' v5.4 defaults on each new entry and fill it by reflection. Every path ends by mapping the v5.0
' EditFlag to the v5.4 enum through CCommon.GetEditFlag, and all methods are Shared with no shared
' state.
#Region " Imports "

Imports DRADEVIO.BizCore.v1.Data

Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Common

#End Region

Namespace V50toV54.Address

	' ********************************************************************************
	'  Class Name			: CAbbr.vb
	'  Outline				: CAbbr.vb class implementation
	'  Date creation		: 2010/05/14
	'  Last modification	: -
	'  Remarks				: - 
	' ********************************************************************************

	Public Class CAbbr

		''' <summary>
		''' 集合コピー処理
		''' </summary>
		''' <param name="sourceList">変換元集合（v5.0形式）</param>
		''' <returns>変換先集合（v5.4形式）</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As V50.Device.Address.CAbbrCollection) As V54.Device.Address.CAbbrCollection

			' 変換先
			Dim _destCAbbrCollection As New V54.Device.Address.CAbbrCollection

			' 変換元を1つずつコピー
			For Each _sourceCAbbr As V50.Device.Address.CAbbr In sourceList
				' Entries that fail the send-mode check are dropped, so the result can be shorter
				' than sourceList, but the kept entries stay in source order; an empty source
				' gives an empty collection.
				If IsEnableSendMode(_sourceCAbbr) Then
					' Passing Nothing as dest makes ConvertItem build a new v5.4 entry.
					_destCAbbrCollection.Add(ConvertItem(_sourceCAbbr, Nothing))
				End If
			Next

			' The result is always a newly created collection, even when nothing was copied.
			Return _destCAbbrCollection
		End Function

		''' <summary>
		''' 集合コピー処理（既存コレクションの更新）
		''' </summary>
		''' <param name="sourceList">変換元集合（v5.0形式）</param>
		''' <param name="destList">変換先集合（v5.4形式）※更新対象</param>
		''' <param name="intStartIndex">処理開始インデックス</param>
		''' <returns>処理件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As V50.Device.Address.CAbbrCollection, ByRef destList As V54.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			' 変数宣言
			Dim _intIndex As Integer
			Dim _intCnt As Integer
			' The index list stays Nothing until the first reusable destination slot is found, and
			' _intCnt always equals its length.
			Dim _intIndexList() As Integer = Nothing
			Dim _procCount As Integer
			Dim _sourceCAbbr As V50.Device.Address.CAbbr    ' 変換元

			_procCount = 0
			_intCnt = 0

			' インデックスの保持
			'   （変換先のIndexと設定する変換元のIndexを保持する）
			With destList
				' When intStartIndex is past the last destination index, or destList is empty, no
				' slot is touched and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					For _intIndex = intStartIndex To .Count - 1
						' Only destination slots whose v5.4 EditFlag is Modified or Registered can
						' be overwritten; every other slot keeps its current content.
						Select Case .Item(_intIndex).EditFlag
							Case V54.Device.Common.CEnumDefine.EEditFlag.Modified,
								 V54.Device.Common.CEnumDefine.EEditFlag.Registered
								' The array grows by one element per match, so it holds reusable
								' slot indexes in ascending order.
								ReDim Preserve _intIndexList(_intCnt) ' カウントを一つ増やす
								_intIndexList(_intCnt) = _intIndex
								_intCnt += 1
							Case Else
								' 処理しない
						End Select
					Next

					' 保持したindexを用いて、値を設定
					If _intCnt > 0 Then
						' Example: five destination entries, intStartIndex 2, and slots 2 to 4
						' flagged Registered, something else, and Modified give the list {2, 4}.
						' Three qualifying sources then fill slots 2 and 4, and the third source
						' hits the Exit For, so 2 is returned.
						For Each _sourceCAbbr In sourceList
							' Source flags use the v5.0 enum and destination flags the v5.4 enum.
							' Only Unknown, Add and Modify sources are written, and scan-only
							' entries are skipped as in CreateCollection.
							Select Case _sourceCAbbr.EditFlag
								' These are the v5.0 flags; a source with any other flag is
								' skipped and uses no slot.
								Case CEnumDefine.EEditFlag.Registered,
									 CEnumDefine.EEditFlag.Appended,
									 CEnumDefine.EEditFlag.Modified
									If IsEnableSendMode(_sourceCAbbr) Then
										' The slot entry is not Nothing here because its EditFlag
										' was read above, so ConvertItem overwrites its fields in
										' place. The move stops once the collected slots are used.
										If _procCount >= _intCnt Then Exit For
										' ConvertItem also replaces the slot's EditFlag with the
										' mapped source flag, so a reused slot takes on the source
										' entry's edit state.
										ConvertItem(_sourceCAbbr, .Item(_intIndexList(_procCount)))
										_procCount += 1
									End If
								Case Else
									' 処理しない
							End Select
						Next
					End If
				End If
			End With

			' The count of slots overwritten. Reusable slots beyond this count, and sources left
			' over when slots run out, are left untouched, so callers can compare this with the
			' source count.
			Return _procCount
		End Function

		''' <summary>
		''' 送信モード判定
		''' </summary>
		''' <param name="source">v5.0形式の単体オブジェクト</param>
		''' <returns>True(送信モードC,D,E以外)：v5.4有効アドレス帳としてコピーしてよい／False(送信モードC,D,E)：v5.4有効アドレス帳としてコピーしてはいけない</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As V50.Device.Address.CAbbr) As Boolean

			' 送信モードが C,D,E のものは除外（v5.4では利用しない）
			Select Case source.WhatIsMySendMode()
				' Scan-only send modes are not copied as v5.4 address book entries. Any other send
				' mode value returns True.
				Case CEnumDefine.SendModeType.NotRegistered,
					 CEnumDefine.SendModeType.NotRegistered,
					 CEnumDefine.SendModeType.NotRegistered
					' False is returned only for the send mode values named in the first Case;
					' every other value falls through to True.
					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' 個別コピー処理
		''' </summary>
		''' <param name="source">変換元単体オブジェクト（v5.0形式）</param>
		''' <param name="dest">変換先単体オブジェクト（v5.4形式）</param>
		''' <returns>変換先単体オブジェクト参照（v5.4形式）</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As V50.Device.Address.CAbbr, ByRef dest As V54.Device.Address.CAbbr) As V54.Device.Address.CAbbr

			' 変換オブジェクトの準備
			If dest Is Nothing Then
				' Because dest is ByRef, the caller's variable also receives the new object, and
				' the same reference is returned.
				dest = New V54.Device.Address.CAbbr()
			End If

			' Copy
			With dest
				' Only the properties assigned below change, so a reused dest keeps any other
				' values it already held. The nested With blocks need every sub-object on both
				' source and dest to be non-Nothing, or a NullReferenceException is thrown.
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'参照ライセンス変換処理追加
				.ReferLicence = New V54.Device.Address.Parameter.CReferLicence()
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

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
						'2010/12/07 送信モード（SIPFAX）宛先情報追加 ここから
						With .SipFaxMode
							.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
						End With
						'2010/12/07 送信モード（SIPFAX）宛先情報追加 ここまで
						'2011/01/14 宛先情報（FAX(IPアドレス)）WebDAV追加 ここから
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With
						'2011/01/14 宛先情報（FAX(IPアドレス)）WebDAV追加 ここまで

						'2011/06/16 CP-5原紙評価課題対応 ここから
						'WebDAV機能追加
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With
						'2011/06/16 CP-5原紙評価課題対応 ここまで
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
					'IFAX通信条件のプロパティ追加 ここから
					With .IfaxMode
						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
							With .ResolutionCapability
								' The source resolution values are strings, and ChengeBoolean
								' turns each of them into the Boolean that the v5.4 property
								' takes.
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
					'IFAX通信条件のプロパティ追加 ここまで
				End With
				' The v5.0 edit flag is mapped to the v5.4 enum through CCommon.GetEditFlag rather
				' than copied.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			' This is the same object the caller passed in as dest, or the one created above when
			' dest was Nothing.
			Return dest
		End Function

		''' <summary>
		''' Returns False for an empty string, and for Nothing, since Nothing compares equal to ""
		''' in Visual Basic. Any other text goes through CBool, so "True" or "false" in any case, or
		''' a number, are accepted; "0" gives False and "1" gives True.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			Dim iret As Boolean = False

			If strParam = "" Then
				iret = False
			Else
				' Text that CBool cannot read, such as "yes", raises InvalidCastException, and
				' ChengeBoolean does not catch it.
				iret = CBool(strParam)
			End If

			Return iret
		End Function


		'========================================================================================
		' 基本クラスからかわるソースはここまで
		'========================================================================================
		Public Shared Function Convert(ByVal sourceList As V50.Device.Address.CAbbrCollection) As V54.Device.Address.CAbbrCollection

			' 変換オブジェクトの準備
			Dim destList As New V54.Device.Address.CAbbrCollection

			' Copy
			For Each source As V50.Device.Address.CAbbr In sourceList
				' The single-entry overload is used, so unlike CreateCollection every entry is
				' converted with no send-mode filtering, and the result has as many entries as the
				' source.
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' SetDefault runs before the transfer, so any property the transfer sets replaces its
		''' default and any property it leaves alone keeps the default.
		''' </summary>
		Public Shared Function Convert(ByVal source As V50.Device.Address.CAbbr) As V54.Device.Address.CAbbr

			' 変換オブジェクトの準備
			Dim dest As New V54.Device.Address.CAbbr()

			'v50のプロパティにない項目を操作せしつつ、デフォルト値を設定する
			dest.SetDefault(True)

			' Copy
			CTransferByReflection.Transfer(source, CObj(dest))

			' EditFlag is assigned after the transfer so the mapped v5.4 value is the one that
			' remains.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			' The result is always a new v5.4 entry; the source is only read.
			Return dest
		End Function

	End Class
End Namespace
