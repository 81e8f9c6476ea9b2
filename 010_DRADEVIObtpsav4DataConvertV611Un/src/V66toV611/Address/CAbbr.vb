' Converts V66 abbreviated-dial entries into V611 entries in three ways. CreateCollection builds a
' new list holding only the entries that IsEnableSendMode accepts. MoveCollection instead writes
' accepted entries over appended or modified slots of an existing V611 list, starting at a given
' index. Both of these use ConvertItem, which copies field by field into a new or a supplied
' object. The Convert overloads skip the send-mode filter and use SetDefault plus a reflection
' transfer instead of the manual copy.
Namespace V66toV611.Address

''' <summary>com type CAbbrKeyコレクション</summary>
Public Class CAbbr

	''' <summary>将来的に短縮データを廃止するため、STでは短縮、ケースデータは間引くようになりました。
	''' 短縮設定に”ジョブテンプレート＋送信モード”が選択されている場合、6.6から6.11へのコンバートでは読み捨てます。
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
		' The result is a new list, so dropped entries shift later ones down and source positions
		' are not kept. Passing Nothing makes ConvertItem create a fresh object for each entry.
		Dim dest As New DataObjectV611.Device.Address.CAbbrCollection
		For Each item As DataObjectV66.Device.Address.CAbbr In sourceList
			If (IsEnableSendMode(item) = True) Then
				'送信モードが通常の場合のみコンバートを行う
				dest.Add(ConvertItem(item, Nothing))
			End If
		Next item
		Return dest
	End Function

	'送信モードが通常の場合のみコンバートを行う
	''' <summary>
	''' 短縮データを６．１Ｘ 対応版←→６．１Ｘ 対応版で移送する場合に、指定された位置からIsWellUseがtrueのデータだけ、指定された位置以降に上書きする
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' i walks the destination list, j counts the slots found, and intUpdateIndex stays Nothing
		' until a first slot is found; it is only read when j is above zero.
		Dim i As Integer
		Dim j As Integer
		Dim intUpdateIndex() As Integer = Nothing

		'データ数を格納
		j = 0
		'データを上書き出来たデータ番号を格納
		Dim intPos As Integer = 0

		' Only the existing items of destList are changed; the list itself is never resized or
		' replaced.
		With destList
			'上書き先数が上書き開始位置の結果で上書き先数;-1以下の場合
			If intStartIndex <= .Count - 1 Then
				'上書き先数が上書き開始位置から上書き先コレクション数;-1分の新規or更新データのインデックスを取得し上書き領域を作成する
				For i = intStartIndex To .Count - 1
					'データの追加を行う
					If (.Item(i).EditFlag = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended) _
					OrElse (.Item(i).EditFlag = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified) Then

						'データ数に応じた領域を確保します
						ReDim Preserve intUpdateIndex(j)

						'現在のカウントを格納
						intUpdateIndex(j) = i

						'データ数をインクリメントします
						j = j + 1
					End If
				Next i

				'データ数が0より大きい場合上書き処理を行う
				If j > 0 Then
					' Each source entry flagged new, updated or deleted, with a send mode that is
					' not a job template, takes the next collected slot in order while any remain.
					' Entries with any other flag use up no slot.
					For Each item As DataObjectV66.Device.Address.CAbbr In sourceList
						' Example: destination flags from the start index are Appended, unflagged,
						' Modified, Appended at indices 1 to 4, so intUpdateIndex is {1,3,4} and j
						' is 3. Given four eligible source entries, the first three overwrite
						' slots 1, 3 and 4, the fourth is skipped, and 3 is returned.
						Select Case item.EditFlag
							'新規と更新データは網羅、一部上書き処理を行う
							Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended _
							   , DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified _
							   , DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
								'送信モードが通常の場合のみコンバートを行う
								If (IsEnableSendMode(item) = True) AndAlso intPos < j Then
									' The slot is not Nothing, so ConvertItem fills that existing
									' object instead of creating one. The slot's EditFlag becomes
									' the mapped flag of the source entry, including Deleted.
									ConvertItem(item, .Item(intUpdateIndex(intPos)))
									intPos = intPos + 1
								End If
						End Select
					Next item
				End If
			End If
		End With

		'上書きデータ数を返す
		Return intPos
	End Function

	''' <summary>
	''' 送信可能なデータかを返す
	''' IsWellUseを見ると短縮であるか否か判断できる
	''' </summary>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66.Device.Address.CAbbr) As Boolean

		'送信可能なデータかを返す
		Select Case source.WhatIsMySendMode()
			' All three cases name NotRegistered, so only that send mode returns False.
			Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered _
			   , DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered _
			   , DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Return False
		End Select

		' Every other send mode, including any value not listed, counts as convertible.
		Return True

	End Function
	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="source">Ｖｅｒ．６ データ</param>
	''' <param name="dest">Ｖｅｒ．６．１１データ(Ref)</param>
	''' <remarks>dest=sourceの結果は保障しません</remarks>
	Public Shared Function ConvertItem( _
				   ByVal [source] As DataObjectV66.Device.Address.CAbbr _
				 , ByRef [dest] As DataObjectV611.Device.Address.CAbbr _
				) As DataObjectV611.Device.Address.CAbbr
		'データオブジェクト生成
		If [dest] Is Nothing Then
			' Because dest is ByRef, the caller's variable also receives the new object. When an
			' object is passed in, it is reused, and any field not assigned below keeps its
			' earlier value.
			[dest] = New DataObjectV611.Device.Address.CAbbr
		End If

		'データコンバート
		With [dest]

			' The top-level fields are copied unchanged from the source.
			.AbbrNo = [source].AbbrNo
			.Name = [source].Name
			.SearchKey = [source].SearchKey
			.IsWellUse = [source].IsWellUse
			.EnableCommunicationSetting = [source].EnableCommunicationSetting

			'ReferLicence
			.ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"	' not [source].ReferLicence.ReferGroupNo.

			' The nested send settings are written into objects dest already holds, not newly
			' created ones, member by member.
			With .SendConfiguration
				.SendGroup = [source].SendConfiguration.SendGroup
				With .NotificationMode
					.IsNotification = [source].SendConfiguration.NotificationMode.IsNotification
					With .EmailMode
						.ToInfo = [source].SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With
				End With

				With .EmailInfo
					.SubjectNo = [source].SendConfiguration.EmailInfo.SubjectNo
					.ContentsNo = [source].SendConfiguration.EmailInfo.ContentsNo
				End With

				.TargetAddressType = [source].SendConfiguration.TargetAddressType

				With .AddressInfo
					' Every address mode's values are copied whatever SendMode says, so unused
					' modes carry over too.
					.SendMode = [source].SendConfiguration.AddressInfo.SendMode
					With .EmailMode
						.ToInfo = [source].SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With

					With .FtpServerMode
						.User = [source].SendConfiguration.AddressInfo.FtpServerMode.User
						.Password = [source].SendConfiguration.AddressInfo.FtpServerMode.Password
						.Folder = [source].SendConfiguration.AddressInfo.FtpServerMode.Folder
						.Address = [source].SendConfiguration.AddressInfo.FtpServerMode.Address
						.PortNo = [source].SendConfiguration.AddressInfo.FtpServerMode.PortNo
						.IsProxy = [source].SendConfiguration.AddressInfo.FtpServerMode.IsProxy
						.IsAnonymous = [source].SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
						.IsPassive = [source].SendConfiguration.AddressInfo.FtpServerMode.IsPassive
					End With

					With .SmbMode
						.Host = [source].SendConfiguration.AddressInfo.SmbMode.Host
						.User = [source].SendConfiguration.AddressInfo.SmbMode.User
						.Password = [source].SendConfiguration.AddressInfo.SmbMode.Password
						.Folder = [source].SendConfiguration.AddressInfo.SmbMode.Folder
					End With

					With .BoxMode
						.Name = [source].SendConfiguration.AddressInfo.BoxMode.Name
						.BoxID = [source].SendConfiguration.AddressInfo.BoxMode.BoxID
					End With

					With .FaxMode
						.PhoneNumber = [source].SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With

					With .IfaxMode
						.ToInfo = [source].SendConfiguration.AddressInfo.IfaxMode.ToInfo
					End With

					With .SipFaxMode
						.PhoneNumber = [source].SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With

					With .IPAddressFaxMode
						.Host = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
					End With

					With .WebDavMode
						.Address = [source].SendConfiguration.AddressInfo.WebDavMode.Address
						.Folder = [source].SendConfiguration.AddressInfo.WebDavMode.Folder
						.IsProxy = [source].SendConfiguration.AddressInfo.WebDavMode.IsProxy
						.IsSsl = [source].SendConfiguration.AddressInfo.WebDavMode.IsSsl
						.Password = [source].SendConfiguration.AddressInfo.WebDavMode.Password
						.PortNo = [source].SendConfiguration.AddressInfo.WebDavMode.PortNo
						.User = [source].SendConfiguration.AddressInfo.WebDavMode.User
					End With

					.AbbrNo = [source].SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = [source].SendConfiguration.AddressInfo.GroupAbbrNo
					' The S/MIME fields are assigned one by one into the existing SmimeSetting of
					' dest.
					.SmimeSetting.AddressNo = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressNo
					.SmimeSetting.AddressType = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressType
					.SmimeSetting.CertSize = [source].SendConfiguration.AddressInfo.SmimeSetting.CertSize
					.SmimeSetting.CertData = [source].SendConfiguration.AddressInfo.SmimeSetting.CertData
					.SmimeData = [source].SendConfiguration.AddressInfo.SmimeData
				End With

			End With

			' The fax settings are copied one to one, with the same member names on both sides.
			With .FaxConfiguration
				With .NetworkFaxMode
					.Model = [source].FaxConfiguration.NetworkFaxMode.Model
				End With

				With .FaxCommonMode
					.FaxCapability = [source].FaxConfiguration.FaxCommonMode.FaxCapability
					With .CommLine
						.IsAutoInfo = [source].FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
						.Line = [source].FaxConfiguration.FaxCommonMode.CommLine.Line
					End With

					.IsOverseas = [source].FaxConfiguration.FaxCommonMode.IsOverseas
					.IsEcmOFF = [source].FaxConfiguration.FaxCommonMode.IsEcmOFF
					.IsV34ModemOFF = [source].FaxConfiguration.FaxCommonMode.IsV34ModemOFF

					With .InOutSide
						.Enable = [source].FaxConfiguration.FaxCommonMode.InOutSide.Enable
						.Side = [source].FaxConfiguration.FaxCommonMode.InOutSide.Side
					End With

					.NumberOfOriginal = [source].FaxConfiguration.FaxCommonMode.NumberOfOriginal
					.IsCheck = [source].FaxConfiguration.FaxCommonMode.IsCheck
				End With

				With .FaxSendMode
					.IsQuickSend = [source].FaxConfiguration.FaxSendMode.IsQuickSend
					.IsPasswordSend = [source].FaxConfiguration.FaxSendMode.IsPasswordSend
					.IsPollingSend = [source].FaxConfiguration.FaxSendMode.IsPollingSend
					.IsFCode = [source].FaxConfiguration.FaxSendMode.IsFCode
					.IdSend = [source].FaxConfiguration.FaxSendMode.IdSend

					With .Timer
						.IsEnable = [source].FaxConfiguration.FaxSendMode.Timer.IsEnable

						With .TimeAccessValue
							.Hour = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
							.Minute = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
						End With
					End With

					.TxSUB = [source].FaxConfiguration.FaxSendMode.TxSUB
					.TxPWD = [source].FaxConfiguration.FaxSendMode.TxPWD
				End With

				'CIfaxCapabilityクラス
				With .IfaxMode
					With .Capability
						.IfaxCapability = [source].FaxConfiguration.IfaxMode.Capability.IfaxCapability

						With .ResolutionCapability
							' The V6 resolution values are strings, while V611 holds booleans, so
							' each one goes through ChengeBoolean.
							.IsResol200_100 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
							.IsResol200_200 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
							.IsResol300_300 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
							.IsResol400_400 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
							.IsResol600_600 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
						End With

						With .PaperCapability
							.IsFaxOriginalWidth1 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
							.IsFaxOriginalWidth2 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
							.IsFaxOriginalWidth3 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
						End With

						With .Compression
							.IsMh = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMh
							.IsMr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMr
							.IsMmr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
							.IsJbig = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
						End With
					End With
				End With
			End With
			' The edit flag is mapped last, through GetEditFlag, rather than copied.
			.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)
		End With

		Return [dest]
	End Function

	''' <summary>
	''' Ｖｅｒ．６ ファクスＩＦの単位がString型であったため、コンバートでカバーする
	''' </summary>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		' An empty string gives False, and so does Nothing, because VB string equality treats
		' Nothing as empty.
		If strParam = "" Then
			Return False
		End If
		' CBool accepts "True" or "False" in any case and numeric text such as "1" (True) or "0"
		' (False). Any other text throws InvalidCastException.
		Return CBool(strParam)
	End Function

	''' <summary>
	''' コレクション　コンバート
	''' </summary>
	''' <param name="sourceList">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
		' Unlike CreateCollection, no entry is filtered out, so the result has the same count and
		' order as the source.
		Dim dest As New DataObjectV611.Device.Address.CAbbrCollection
		For Each item As DataObjectV66.Device.Address.CAbbr In sourceList
			dest.Add(Convert(item))
		Next item
		Return dest
	End Function

	''' <summary>
	''' クラス　コンバート
	''' </summary>
	''' <param name="source">Ｖｅｒ．６ データ</param>
	Public Shared Function Convert( _
	               ByVal [source] As DataObjectV66.Device.Address.CAbbr _
				) As DataObjectV611.Device.Address.CAbbr
		'データオブジェクト生成
		Dim dest As New DataObjectV611.Device.Address.CAbbr
		' Defaults are applied before the transfer, so anything Transfer does not set keeps the
		' value SetDefault gave it.
		dest.SetDefault(True)

		'データコンバート
		CTransferByReflection.Transfer([source], CObj(dest))
		' The edit flag is set after the transfer, so the mapped value replaces whatever the
		' transfer wrote.
		dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

		Return dest
	End Function

End Class

End Namespace
