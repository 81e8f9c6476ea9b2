' Converts address-book abbreviation entries from the V53 data objects to the V422 data objects,
' either one at a time or for a whole collection. CreateCollection builds a new list. It keeps
' only entries that pass IsEnableSendMode and fills each one field by field through ConvertItem.
' MoveCollection instead writes converted source entries into existing destination entries marked
' Modified or Appended. The Convert overloads start from a defaulted V422 object, copy matching
' members by reflection and do no send-mode filtering, and every path ends by mapping EditFlag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV422.Common

Namespace V53toV422.Address
Public Class CAbbr

#Region "[Create Collection]"
	''' <summary>
	''' Create Collection
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns> 
	''' <remarks>作成日;[10.11.02] データサイズ改訂対応</remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection


		' Collection作成 
		Dim newList As New DataObjectV422.Device.Address.CAbbrCollection

		' Source order is kept, and an empty source still yields a new, empty collection rather
		' than Nothing.
		For Each item As DataObjectV53.Device.Address.CAbbr In sourceList

			' Entries rejected here are dropped, so the result can be shorter than the source;
			' passing Nothing makes ConvertItem create a fresh V422 entry for each kept one.
			If IsEnableSendMode(item) Then
				' 送信先を変換.
				newList.Add(ConvertItem(item, Nothing))
			End If

		Next

		Return newList
	End Function
#End Region

#Region "[Move Collection]"
	''' -----------------------------------------------------------------------------
	''' Project	 : DataConvert
	''' Class	 : Address.CAbbr
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Update Deatil from Source
	''' </summary>
	''' <param name="sourceList"></param>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

		Dim i As Integer
		Dim intEditCount As Integer
		Dim intEditIndex() As Integer = Nothing

		' Returns how many destination entries were overwritten. The first pass records, in
		' ascending order, each index from intStartIndex on whose EditFlag is Modified or
		' Appended. The second pass hands each source entry flagged Modified, Appended or Deleted
		' whose send mode is enabled to the next recorded slot. Example: destList has 5 entries,
		' intStartIndex is 2 and entries 2 and 4 are Modified, so intEditIndex is {2, 4}; three
		' qualifying source entries fill entries 2 and 4, the third ends the loop, and 2 is
		' returned.
		intEditCount = 0
		Dim intDestIndex As Integer = 0
			With destList

				' When intStartIndex is at or past the end of destList, nothing is touched and 0
				' is returned.
				If intStartIndex < .Count Then

					' 変更, (新規追加)
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
								' The index array grows by one slot per match, so after the loop
								' it holds exactly intEditCount indexes.
								ReDim Preserve intEditIndex(intEditCount)
								intEditIndex(intEditCount) = i
								intEditCount += 1
						End Select
					Next

					' With no Modified or Appended slot to receive data, the source list is not
					' scanned at all.
					If intEditCount > 0 Then

						' ダウンロード側
						For Each item As DataObjectV53.Device.Address.CAbbr In sourceList
							Select Case item.EditFlag
								Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Stops once every recorded slot has been filled; any
									' remaining source entries are ignored.
									If intDestIndex >= intEditCount Then Exit For
									' Source entries with a disabled send mode are skipped without
									' using up a destination slot, so slots pair only with
									' convertible entries.
									If IsEnableSendMode(item) Then
										' 送信先を変換.
										ConvertItem(item, .Item(intEditIndex(intDestIndex)))
										' Because an existing destination entry was passed in,
										' ConvertItem overwrote that object in place instead of
										' creating a new one.
										intDestIndex += 1
									End If
							End Select
						Next
					End If
				End If

			End With

			Return intDestIndex

	End Function
#End Region

#Region "[IsEnableSendMode]"
	''' <summary>
	''' この機種で反映可能な<br/>
	''' 送信モードであるか返す
	''' </summary>
	''' <param name="source"></param>
	''' <returns></returns> 
	''' <remarks>作成日;[11.05.09] ハードキー対応</remarks>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean	''#5902
		' Only SendModeType.NONE gives False; every other mode, including the NotRegistered, BOX
		' and WEBDAV values listed, reaches a branch returning True, since Select Case runs the
		' first Case that matches.
		Select Case source.WhatIsMySendMode() '' #8043 ;追加

				Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NONE	'' #8043 ;修正
					Return False	'' #7666 ;修正
				Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.BOX _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
					, DataObjectV53.Device.Common.CEnumDefine.SendModeType.WEBDAV
				Return True
                ''#### 2012/2/28 再ダウンロード不具合 ここから
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                  , DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    ''#### 2012/2/28 再ダウンロード不具合 ここまで
				Case Else
					Return True
		End Select

	End Function
#End Region

#Region "[ConvertItem]"
	''' <summary>
	''' RibbonでOK.<br/>
	''' Collectionに無い場合の変換を考慮必要.
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns> 
	''' <remarks>
	''' Revition history 
	''' 	作成日;[08.11.12] 作成.
	''' </remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr


		' 新規にインスタンス生成を行う
		If dest Is Nothing Then dest = New DataObjectV422.Device.Address.CAbbr

		' abbr and dest refer to the same object, so every assignment below fills the entry that
		' is returned and, through ByRef, the caller's variable.
		Dim abbr As DataObjectV422.Device.Address.CAbbr = CType(dest, DataObjectV422.Device.Address.CAbbr)

		With abbr
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting
			'参照認証情報
			.ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence 'コンストラクタ対応
			' A new ReferLicence replaces any existing one; only ReferPossibleLevel comes from the
			' source, while UseReferLicence is always "Level" and ReferGroupNo always "0".
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"


			'送信先情報
			With .SendConfiguration
				.SendGroup = source.SendConfiguration.SendGroup


				'確認画面表示設定
				With .NotificationMode
					.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
					'Email
					With .EmailMode
						.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
				End With

				'Setting Email Subject/Contents Number.
				With .EmailInfo
					.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
					.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
				End With

				.TargetAddressType = source.SendConfiguration.TargetAddressType

				With .AddressInfo
					' SendMode and the settings of every transport below are copied regardless of
					' which mode is active, so inactive modes carry over their source values too.
					.SendMode = source.SendConfiguration.AddressInfo.SendMode
					'Define of Email 
					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With
					'Define of FtpServer 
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
					'Define of Smb 
					With .SmbMode
						.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
						.User = source.SendConfiguration.AddressInfo.SmbMode.User
						.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With
					'Define of Box 
					With .BoxMode
						.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With
					'Define of Fax 
					With .FaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With
					'Define of Ifax 
					With .IfaxMode
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With

					'Define of SipFax
					With .SipFaxMode
						.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With
					'Define of ipAddressFax
					With .IPAddressFaxMode
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With

					'Define of WebDav 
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
          ' S/MIME address number, type, certificate size and certificate data are copied member
          ' by member, and SmimeData as a whole.
          .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
          .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
          .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
          .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
          .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

				End With
			End With


			'Fax設定情報
			With .FaxConfiguration
				'[NetworkFaxモード]
				.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

				'[FAX共通設定]
				With .FaxCommonMode
					.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

					'通信回線設定
					With .CommLine
						.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
						.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						' Equals is called on the source line value, so it must not be Nothing
						' here. For "Line3" or "Line4" the CommLine member is set to "None" after
						' Line has taken the source value; any other line leaves CommLine
						' unchanged.
						If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
							 source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
							.CommLine = "None"
						End If
					End With

					'Setting of Overseas/Ecm/Modem/In-out/Check/Image quality status.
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

				'[FAX送信モード]
				With .FaxSendMode
					'Setting of Fax sending mode.
					.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
					.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
					.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

          'Setting of F-CODE
          .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
          .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

					'Setting of Timer.
					With .Timer
						.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
						With .TimeAccessValue
							.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
							.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
						End With
					End With

					'パスワードとSUB設定
					.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
					.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
				End With

				'[IFaxモード]設定
				With .IfaxMode
					'Capablity
					With .Capability
						'Capability of Ifax
            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
						'Resolution Capability
            With .ResolutionCapability
              ' Resolution flags are strings in the source and Booleans in V422, so each passes
              ' through ChengeBoolean, which maps an empty string to False.
              .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
              .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
              .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
              .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
              .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
						End With

						'Paper  Capability
						'Original width 
						With .PaperCapability
							.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
							.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
							.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
						End With

						'Compression value
						With .Compression
							.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
							.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
							.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
							.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
						End With
					End With

				End With
			End With

			' EditFlag is set through CCommon.GetEditFlag instead of a direct copy, because the
			' V53 and V422 flags are separate enum types.
			.EditFlag = V53toV422.Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest
	End Function
#End Region

#Region "[ChengeBoolean]"
	''' <summary>
	''' ChengeBoolean
	''' </summary>
	''' <param name="strParam"></param>
	''' <returns></returns>
	''' <remarks>
	''' </remarks> 
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

		' An empty string and Nothing both count as empty here, because VB string equality treats
		' Nothing as "", so either returns False.
		If strParam = "" Then
			Return False
		Else
			' Other text goes through VB's string-to-Boolean conversion: "True" or "False" in any
			' case, or a number where zero gives False and nonzero gives True (e.g. "1" gives
			' True); any other text throws InvalidCastException.
			Return CType(strParam, Boolean)
		End If

	End Function
#End Region

#Region "[Convert]"
	''' <summary>
	''' 一括変換用にVerUpデータを使う
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>  </remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection

		' Collection作成 
		Dim destList As New DataObjectV422.Device.Address.CAbbrCollection

		' Every entry is converted, with no send-mode filtering, unlike CreateCollection, so the
		' result matches the source in count and order.
		For Each source As DataObjectV53.Device.Address.CAbbr In sourceList

			destList.Add(Convert(source))

		Next

		Return destList

	End Function

	''' <summary>
	''' Convert
	''' </summary>
	''' <param name="source"></param>
	''' <returns></returns>
	''' <remarks>  </remarks>
	Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr

		Dim dest As New DataObjectV422.Device.Address.CAbbr

		' Defaults are set before the reflection transfer, so members the transfer copies
		' overwrite them and members it leaves alone keep their default.
		dest.SetDefault(True)

		Dim destObject As Object = dest
		' EditFlag is assigned after this call, so the value mapped by CCommon.GetEditFlag
		' replaces anything the transfer wrote there.
		CTransferByReflection.Transfer(source, destObject)

		'個別
		dest.EditFlag = V53toV422.Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest
	End Function
#End Region


End Class
End Namespace
