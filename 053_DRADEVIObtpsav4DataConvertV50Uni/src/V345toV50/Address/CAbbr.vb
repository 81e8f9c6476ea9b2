' Converts V345 speed-dial address records into V50 records in two ways. ConvertItem maps each
' member by hand. CreateCollection and MoveCollection use it and drop any record that
' IsEnableSendMode rejects. CreateCollection builds a new V50 collection. MoveCollection writes
' filtered sources into existing destination entries flagged Modified or Appended, starting at a
' given index. The Convert overloads copy every record by reflection, with no send-mode filtering.
' All routes set the V50 edit flag from the source flag through Common.CCommon.GetEditFlag.
Namespace V345toV50.Address

	''' <summary>
	''' 短縮データクラス
	''' </summary>
	''' <remarks>
	''' 短縮データの新旧バージョン変換処理を行う
	''' </remarks>
	Public Class CAbbr

		''' <summary>
		'''  リストを生成する
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection
			' Sources keep their original order, and rejected ones leave no gap, so the result can
			' be shorter than sourceList; an empty sourceList gives an empty collection.
			Dim rtnList As New DataObjectV50.Device.Address.CAbbrCollection
			For Each source As DataObjectV345.Device.Address.CAbbr In sourceList
				If Not IsEnableSendMode(source) Then
					Continue For
				End If
				' Passing Nothing as dest makes ConvertItem create a fresh V50 record for each
				' accepted source.
				rtnList.Add(ConvertItem(source, Nothing))
			Next

			Return rtnList
		End Function

		''' <summary>
		'''  リストの一部を置き換える
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' intEditFilgArray collects the destList indexes that may be overwritten, and
			' intEditFilgCnt is its length; desCnt counts slots filled so far and is the return
			' value.
			Dim i As Integer
			Dim intEditFilgCnt As Integer = 0
			Dim intEditFilgArray() As Integer = Nothing
			Dim desCnt As Integer = 0

			' Nothing is changed and 0 is returned unless intStartIndex is below destList.Count.
			If intStartIndex < destList.Count Then
				' Example: with intStartIndex 2 and entries 2, 3 and 4 flagged Appended, some
				' other flag and Modified, the array becomes {2, 4} and the count 2.
				For i = intStartIndex To destList.Count - 1
					Select Case destList.Item(i).EditFlag
						Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
							DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
							' ReDim Preserve grows the array by one slot per match and keeps the
							' earlier indexes. If nothing matches, the array stays Nothing, which
							' is why the next block checks the count first.
							ReDim Preserve intEditFilgArray(intEditFilgCnt)
							intEditFilgArray(intEditFilgCnt) = i
							intEditFilgCnt += 1
						Case Else
							Continue For
					End Select
				Next

				If intEditFilgCnt > 0 Then
					For Each source As DataObjectV345.Device.Address.CAbbr In sourceList
						Select Case source.EditFlag
							' Only sources flagged Registered, Modified or Appended in V345 are
							' used; sources with any other flag are ignored.
							Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
							 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
							 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
								If Not IsEnableSendMode(source) OrElse desCnt >= intEditFilgCnt Then
									Continue For
								End If
								' Each qualifying source takes the next slot. Once every collected
								' slot is filled, further sources are skipped. The slot already
								' holds an object, so ConvertItem writes into it rather than
								' creating one.
								ConvertItem(source, destList(intEditFilgArray(desCnt)))
								' Continuing the example, three qualifying sources fill index 2,
								' then index 4, and the third is skipped, so the function returns
								' 2.
								desCnt += 1
						End Select
					Next
				End If
			End If

			Return desCnt
		End Function

		''' <summary>
		''' 送信先を設定できるモードかをチェックする
		''' </summary>
		''' <param name="source">チェック対象の短縮データ</param>
		''' <returns>設定可能な場合、True</returns>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean

			' The V345 record works out its own send mode, and that result alone decides whether
			' it is kept.
			Select Case source.WhatIsMySendMode()

				Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.None, _
				 DataObjectV345.Device.Common.CEnumDefine.SendModeType.None, _
				 DataObjectV345.Device.Common.CEnumDefine.SendModeType.None
					' Records whose send mode is None are not converted by CreateCollection or
					' MoveCollection.
					Return False

				Case Else
					Return True

			End Select
		End Function

		''' <summary>
		''' 単品変換を行う処理
		''' </summary>
		''' <param name="source">対象データ</param>
		''' <param name="dest">変換後のデータ</param>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV50.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr
			' When dest is supplied, that object is updated in place and returned; when it is
			' Nothing, a new record is created, written back through the ByRef argument and
			' returned.
			If dest Is Nothing Then dest = New DataObjectV50.Device.Address.CAbbr
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				' ReferLicence is replaced by a new object on every call. Only ReferPossibleLevel
				' comes from the source; UseReferLicence and ReferGroupNo are set to the fixed
				' strings "Level" and "0".
				.ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'  送信設定
				With .SendConfiguration
					' SendConfiguration and the nested objects below are not created here. They
					' must already exist on dest, and only their members are overwritten.
					.SendGroup = source.SendConfiguration.SendGroup
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

						End With
					End With
					.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
					.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

					' TargetAddressType and AddressInfo.SendMode are copied as they stand; the
					' mode-specific blocks below are all copied whichever mode is selected.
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

						' These AbbrNo and GroupAbbrNo belong to AddressInfo, separate from the
						' record-level AbbrNo set at the top.
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						'SMIME設定
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						' Certificate size and data are copied together so the size stays
						' consistent with the data it describes.
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						'SMIME証明書メール本文
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

					End With
				End With

				'  ＦＡＸ設定
				With .FaxConfiguration

					With .NetworkFaxMode
						' The fax settings are copied member by member with the same names; only
						' the resolution flags below need a type change.
						.Model = source.FaxConfiguration.NetworkFaxMode.Model
					End With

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

					'  ＩＦＡＸ能力設定
					With .IfaxMode

						With .Capability
							.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

							With .ResolutionCapability
								' V345 keeps these resolution flags as strings while V50 uses
								' Booleans, so each goes through ChengeBoolean.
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
				' EditFlag is set last, after all member writes, and comes from the V345 flag
				' through GetEditFlag.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function
		''' <summary>
		''' An empty string, and Nothing, since VB compares Nothing equal to "", give False.
		''' Anything else goes through CBool: "True" gives True, "0" gives False, "1" gives True,
		''' and a string that is neither Boolean nor numeric raises InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function


		''' <summary>
		''' リストのデータ変換を行う
		''' </summary>
		''' <param name="sourceList">対象データリスト</param>
		''' <returns>変換後のデータリスト</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection
			' Unlike CreateCollection, every source is converted, including those with no send
			' mode, in the original order.
			Dim destList As New DataObjectV50.Device.Address.CAbbrCollection
			For Each source As DataObjectV345.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 単品のデータ変換を行う
		''' </summary>
		''' <param name="source">対象データ</param>
		''' <returns>変換後のデータ</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr
			Dim dest As New DataObjectV50.Device.Address.CAbbr

			' Defaults are set before the reflection transfer, so members the transfer does not
			' write keep their default values; reversing the order could overwrite transferred
			' values.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))

			'変更管理情報引き継ぎ
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
End Namespace
