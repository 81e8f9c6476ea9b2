' Converts registered addresses from the V4.21 data objects into their V5.0 counterparts, either
' building a new collection or writing into slots of an existing one. CreateCollection and
' MoveCollection both filter source items through IsEnableSendMode and hand each remaining item to
' ConvertItem, which copies fields explicitly and maps the edit flag last. Convert takes a second
' route: it seeds a default V5.0 object, copies values with CTransferByReflection, then maps the
' edit flag, with no send-mode filtering. ChengeBoolean turns the string-typed Ifax resolution
' values into Booleans for ConvertItem.
Namespace V421toV50.Address
	Public Class CAbbr

		''' <summary>
		''' 登録宛先コレクションを作成します
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) _
																			   As DataObjectV50.Device.Address.CAbbrCollection
			' Each source item with a usable send mode gets a newly created V5.0 object, because
			' ConvertItem receives Nothing. Items in send mode None are dropped, so the result may
			' be shorter than sourceList, and an empty source yields an empty collection.
			Dim destList As New DataObjectV50.Device.Address.CAbbrCollection
			For Each item As DataObjectV421.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(item) Then
					destList.Add(ConvertItem(item, Nothing))
				End If
			Next
			Return destList
		End Function

		''' <summary>
		''' 登録宛先コレクションを移し変えます
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns>追加した件数を返します</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, _
											 ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, _
											 ByVal intStartIndex As Integer) As Integer


			Dim intSearchCounter As Integer = 0
			Dim intCounter As Integer = 0
			Dim intTargetIndexes() As Integer = Nothing
			Dim intDestCount As Integer = 0
			' Nothing is written unless intStartIndex falls inside destList. An index at or past
			' the end, for example 5 on a five-item list, returns 0 without touching either
			' collection.
			If intStartIndex <= destList.Count - 1 Then

				' The first pass records, in ascending order, the indices from intStartIndex
				' onward whose V5.0 edit flag is Appended or Modified. These are the only slots
				' the second pass may overwrite. The array grows by one per match through ReDim
				' Preserve and stays Nothing when no slot matches.
				For intSearchCounter = intStartIndex To destList.Count - 1
					Select Case destList(intSearchCounter).EditFlag
						Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
							 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve intTargetIndexes(intCounter)
							intTargetIndexes(intCounter) = intSearchCounter
							intCounter += 1
					End Select
				Next intSearchCounter

				' With no writable slot found, the source list is not walked at all.
				If intCounter > 0 Then

					' The second pass pairs source items with the recorded slots in order: the
					' n-th source item flagged Registered, Deleted or Modified, with a usable send
					' mode, overwrites the n-th recorded slot. Example: a five-item destList,
					' intStartIndex 2, and flags Appended, Registered, Modified at indices 2, 3, 4
					' give slots {2, 4}. With three eligible source items, the first two fill
					' slots 2 and 4, the third is skipped, and 2 is returned.
					For Each item As DataObjectV421.Device.Address.CAbbr In sourceList
						Select Case item.EditFlag
							Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

								' The intDestCount < intCounter check stops writing once every
								' recorded slot has been used, which keeps intTargetIndexes from
								' being read past its end.
								If IsEnableSendMode(item) AndAlso intDestCount < intCounter Then

									' ConvertItem receives an existing destination here, so it
									' fills that entry instead of creating one. It also replaces
									' the entry's edit flag with the one mapped from the source.
									ConvertItem(item, destList(intTargetIndexes(intDestCount)))
									intDestCount += 1

								End If
						End Select

					Next
				End If
			End If

			' This is the number of overwritten slots, which is never more than the number of
			' Appended or Modified slots found.
			Return intDestCount
		End Function

		''' <summary>
		''' 使用可能な送信宛先であるか？
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV421.Device.Address.CAbbr) As Boolean
			' The decision rests on WhatIsMySendMode alone: a source whose send mode is None is
			' reported unusable, and any other value is usable.
			Select Case source.WhatIsMySendMode
				Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
					 DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
					 DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
					 DataObjectV421.Device.Common.CEnumDefine.SendModeType.None, _
					 DataObjectV421.Device.Common.CEnumDefine.SendModeType.None

					Return False

				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Fills dest from source field by field and returns the same object. When dest is Nothing,
		''' a new V5.0 entry is created and also written back through the ByRef parameter. An
		''' existing dest keeps every property this method does not assign, because no defaults are
		''' applied first.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, _
										   ByRef dest As DataObjectV50.Device.Address.CAbbr) _
												   As DataObjectV50.Device.Address.CAbbr
			If dest Is Nothing Then dest = New DataObjectV50.Device.Address.CAbbr

			With dest

				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'事前情報取得機能、V3.1で追加
				'登録宛先で保持している設定自体にも、V3.1以降であれば「アクセス制御の参照可能レベル」がありますが、
				'V3.1では「事前情報取得設定一覧」のデータをアクセス制御の一覧コピー扱いとしており、3項目中レベルのみを
				'持っています。
				'既にコピーされた状態ですが、LEVELでもグループ番号は初期値"0"とわかっているため、0扱いとします。
				.ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
				' ReferLicence is always replaced by a new object set to level-based reference. It
				' takes only the level from the source and fixes the group number at "0", so any
				' earlier reference settings on dest are discarded.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'SendMode
				With .SendConfiguration
					.SendGroup = source.SendConfiguration.SendGroup

					'NotificationMode
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

						'EmailMode
						With .EmailMode
							.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
						End With
					End With

					'emailInfo(SendMode=5,7, SendMode=0でSimpleをOFF)
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

                    'AddAddressType(SendMode=4)
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

					'AddressInfo(NotificationMode=6)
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        '旧27.56.5.1の保留分に向けたマージです
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME機能対応
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				'20120201移行処理追加⑪(Faxのmutableベース)
				'Faxの登録宛先
				With .FaxConfiguration

                    'データ移行処理追加：Fax機種名
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'データ移行処理追加：Fax一般設定
					With .FaxCommonMode
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						' ECM may only stay off while the V34 modem is off as well. A source with
						' IsEcmOFF True and IsV34ModemOFF False ends up with IsEcmOFF False, while
						' True and True are kept unchanged.
						If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
							.IsEcmOFF = False
						End If

						With .InOutSide

							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

						End With

						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
					End With

					'データ移行処理追加：ファクス送信モード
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

                    'データ移行処理追加：Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V4.21 resolution values are strings and the V5.0 ones are
                                ' Booleans, so each value passes through ChengeBoolean.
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

                ' The edit flag is mapped through Common.CCommon.GetEditFlag after all other
                ' fields and overwrites whatever flag dest carried before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With

			Return dest

		End Function

		''' <summary>
		''' An empty string, or Nothing, which VB compares as equal to "", maps to False. Any other
		''' text goes through CBool: "True" or "1" give True, "False" or "0" give False, and text
		''' CBool cannot read raises InvalidCastException to the caller.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				ChengeBoolean = False
			Else
				ChengeBoolean = CBool(strParam)
			End If
		End Function

		''' <summary>
		''' Unlike CreateCollection, this converts every source item, including those in send mode
		''' None, and each item goes through the reflection-based Convert instead of ConvertItem.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) _
													   As DataObjectV50.Device.Address.CAbbrCollection
			Dim destList As New DataObjectV50.Device.Address.CAbbrCollection
			For Each item As DataObjectV421.Device.Address.CAbbr In sourceList
				destList.Add(Convert(item))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CAbbr) _
													   As DataObjectV50.Device.Address.CAbbr

			Dim dest As New DataObjectV50.Device.Address.CAbbr
			Dim outDest As Object
			' Defaults are set before the transfer, so properties the reflection copy does not
			' fill keep their V5.0 default values.
			dest.SetDefault(True)

			outDest = dest
			' The destination is passed through an Object variable, but the method returns dest,
			' so only changes made on that same instance reach the caller.
			CTransferByReflection.Transfer(source, outDest)

			' The edit flag is set after the transfer, so the mapped value replaces anything the
			' reflection copy wrote there.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class

End Namespace
