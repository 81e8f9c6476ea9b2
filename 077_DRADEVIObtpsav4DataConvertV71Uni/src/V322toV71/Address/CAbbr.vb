' Converts address-book abbreviation entries from the V322 data objects into the V71 ones.
' CreateCollection builds a new V71 collection from each source entry whose send mode passes
' IsEnableSendMode. MoveCollection instead writes converted entries over existing destination
' entries flagged Appended, from a given start index onward. Both routes go through ConvertItem,
' which copies field by field into a supplied destination or a newly created one. ConvertItem also
' sets the destination's edit flag from the source's through Common.CCommon.GetEditFlag.
Namespace V322toV71.Address

	''' <summary>
	''' Holds only shared conversion helpers, so nothing is kept between calls and no instance state
	''' is involved.
	''' </summary>
	Public Class CAbbr

		'------------------------------------------------------------------------------
		'　機能：コレクションの作成
		'　引数：ｓｏｕｒｃｅＬｉｓｔ　：　コレクション（変換元）
		'　戻値：CAbbrCollection　：　変換済コレクション
		'------------------------------------------------------------------------------
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection

			Dim oAbbr As DataObjectV322.Device.Address.CAbbr

			' The result is always a new collection, so the source collection is only read. An
			' empty source, or one whose entries all fail the send-mode check, yields an empty
			' collection rather than Nothing.
			Dim destList As New DataObjectV71.Device.Address.CAbbrCollection

			' Source order is kept, and entries that fail the check are dropped without leaving a
			' gap. For example, sources A, B(NotRegistered), C give a destination of A, C.
			For Each oAbbr In sourceList

				If IsEnableSendMode(oAbbr) = True Then
					' Nothing is passed as the destination, so ConvertItem creates a new V71
					' object on every pass, and only its return value is used.
					destList.Add(ConvertItem(oAbbr, Nothing))
				End If
			Next

			Return destList

		End Function

		'------------------------------------------------------------------------------
		'　機能：コレクションの差分作成
		'　引数：ｓｏｕｒｃｅＬｉｓｔ　：　コレクション（変換元）
		' 　　　：ｄｅｓｔＬｉｓｔ　：　コレクション（変換先）
		'　画面項目のリストの最後に追加する
		'　戻値：Integer　：　S2ｅｒｖの件数
		'------------------------------------------------------------------------------
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim oSource As DataObjectV322.Device.Address.CAbbr

			' indexList grows one element at a time through ReDim Preserve. It stays Nothing when
			' no slot qualifies, which is why it is read only under index > 0.
			Dim indexList() As Integer = Nothing
			' index ends as the number of destination slots found, and s2Index as the number of
			' slots filled. The return value never exceeds index.
			Dim index As Integer = 0
			Dim s2Index As Integer = 0
			Dim i As Integer

			'レジストリの数だけループする
			If intStartIndex <= destList.Count - 1 Then
				For i = intStartIndex To destList.Count - 1
					' Only destination items whose EditFlag is Appended are collected as slots to
					' overwrite. Items with any other flag in the range are left untouched.
					Select Case destList.Item(i).EditFlag
						Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
							DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
							' The slot positions are stored in ascending order, so the first
							' eligible source entry goes to the lowest Appended position at or
							' after intStartIndex.
							ReDim Preserve indexList(index)
							indexList(index) = i
							index += 1
					End Select
				Next i

				'更新、追加されるS2erv
				If index > 0 Then
					' Every eligible source entry needs a slot. Once the collected slots are
					' used up, the remaining entries are not moved.
					For Each oSource In sourceList
						' Source entries are taken in collection order. Deleted entries are
						' skipped outright, and any flag other than Appended or Registered also
						' matches no case, so those entries are skipped as well.
						Select Case oSource.EditFlag
							Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
								Continue For
							Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
							   DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
								' The send-mode check runs before the slot check. An ineligible
								' entry therefore neither consumes a slot nor ends the loop.
								If IsEnableSendMode(oSource) = True Then
									If s2Index >= index Then
										Exit For
									End If
									' The slot already holds an object, so ConvertItem overwrites
									' its fields in place rather than creating one. Example: slots
									' {2, 4}; sources A(Registered), B(Deleted), C(Appended,
									' NotRegistered), D(Registered), E(Appended) put A at 2 and D
									' at 4, then stop at E.
									ConvertItem(oSource, destList(indexList(s2Index)))
									s2Index += 1
								End If
						End Select
					Next
				End If
			End If

			' The count of overwritten slots, which is 2 in the example above. It is 0 when no
			' slot was found or no source entry qualified.
			Return s2Index

		End Function

		'------------------------------------------------------------------------------
		'　機能：変換対象の送信モードか判定
		'　引数：source  　：　変換元
		'　戻値：Boolean　：　True=変換対象、False=変換対象外
		'------------------------------------------------------------------------------
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean

			' Only the NotRegistered send mode excludes an entry. Every other value, including
			' ones added to the enumeration later, counts as convertible.
			Select Case source.WhatIsMySendMode
				Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
					Return False
			End Select

			Return True

		End Function

		'------------------------------------------------------------------------------
		'　機能：変換処理
		'　引数：source  　：　変換元(S2ｅｒｖ:3.2.2)
		'　　　：dest  　：　変換先
		'　戻値：CAbbr　：　変換先
		'------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, _
				ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr

			' When the caller passes an existing object, it is filled in place and the same
			' reference is returned. Any property not assigned below keeps its previous value.
			If dest Is Nothing Then
				dest = New DataObjectV71.Device.Address.CAbbr
			End If

			With dest

				'------------------------------------------------------------------------------
				'　共通項目：コピー
				'------------------------------------------------------------------------------
				'短縮No
				.AbbrNo = source.AbbrNo
				'名称
				.Name = source.Name
				'検索キー
				.SearchKey = source.SearchKey
				'良く使う宛先に登録
				.IsWellUse = source.IsWellUse
				'この宛先の送信を許可する
				.EnableCommunicationSetting = source.EnableCommunicationSetting

				'------------------------------------------------------------------------------
				'　利用者権限：コピー
				'------------------------------------------------------------------------------
				'宛先の使用を制限
				.ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
				' UseReferLicence and ReferGroupNo are set to fixed values whatever the source
				' holds. Only ReferPossibleLevel is taken from the source.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				'------------------------------------------------------------------------------
				'　送信設定情報：コピー
				'------------------------------------------------------------------------------
				'送信グループ
				With .SendConfiguration
					' The nested With blocks write into dest's existing SendConfiguration,
					' FaxConfiguration and their children. This method creates none of those
					' objects; ReferLicence is the only one it replaces.
					.SendGroup = source.SendConfiguration.SendGroup

					'------------------------------------------------------------------------------
					'　通知条件としてE-mailを選択：コピー
					'------------------------------------------------------------------------------
					'通知条件
					With .NotificationMode
						.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
						.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
					End With

					'------------------------------------------------------------------------------
					'　通知内容の設定：コピー
					'------------------------------------------------------------------------------
					'通知条件を満した時に送信するE-mailの件名、内容
					With .EmailInfo
						.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
						.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
					End With

					.TargetAddressType = source.SendConfiguration.TargetAddressType

					'------------------------------------------------------------------------------
					'　宛先を設定：コピー
					'------------------------------------------------------------------------------
					'ユーザーが選択する宛先
					With .AddressInfo
						' Settings for every destination kind (e-mail, FTP, SMB, box, fax,
						' internet fax, SIP fax, IP-address fax, WebDAV) are copied, not just the
						' one selected by SendMode.
						.SendMode = source.SendConfiguration.AddressInfo.SendMode

						'------------------------------------------------------------------------------
						'　宛先としてE-mailを選択：コピー
						'------------------------------------------------------------------------------
						'E-mail送信先メールアドレス
						.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

						'------------------------------------------------------------------------------
						'　宛先としてフォルダーを選択(FTP)：コピー
						'------------------------------------------------------------------------------
						'FTP送信先情報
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

						'------------------------------------------------------------------------------
						'　宛先としてフォルダーを選択(サーバー名入力)：コピー
						'------------------------------------------------------------------------------
						'サーバー名入力送信先情報
						With .SmbMode
							.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
							.User = source.SendConfiguration.AddressInfo.SmbMode.User
							.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
							.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
						End With
						'------------------------------------------------------------------------------
						'　宛先としてボックスを選択：コピー
						'------------------------------------------------------------------------------
						'ボックス編集先情報
						With .BoxMode
							.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
							.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
						End With

						'------------------------------------------------------------------------------
						'　宛先としてファクスを選択：コピー
						'------------------------------------------------------------------------------
						'ファクス送信先
						.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

						'------------------------------------------------------------------------------
						'　宛先としてインターネットファクスを選択：コピー
						'------------------------------------------------------------------------------
						'インターネットファクスの宛先
						.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

						'------------------------------------------------------------------------------
						'　宛先としてSIPファクスを選択(ホスト名入力)：コピー
						'------------------------------------------------------------------------------
						'SIPファクス
						.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

						'------------------------------------------------------------------------------
						'　宛先としてIPアドレスファクスを選択：コピー
						'------------------------------------------------------------------------------
						'IPアドレスファクス
						With .IPAddressFaxMode
							.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
							.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
						End With
						'------------------------------------------------------------------------------
						'　宛先としてWebDAVサーバーを選択：コピー
						'------------------------------------------------------------------------------
						'WebDAV送信先情報
						With .WebDavMode
							.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
							.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
							.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
							.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
							.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
							.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
						End With

						'------------------------------------------------------------------------------
						'　グループ追加宛先
						'------------------------------------------------------------------------------
						'グループ追加宛先の場合：短縮番号
						'グループ追加宛先の場合：グループ短縮番号
						.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
						' These two copy the group-related abbreviation numbers held inside
						' AddressInfo. They are separate from the entry's own AbbrNo set at the
						' top of the method.
						.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

						'------------------------------------------------------------------------------
						'　S/MIME情報
						'------------------------------------------------------------------------------
						'宛先固有のSMIME情報
						'S/MIME固有の宛先情報
						.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
						' The certificate size and data are copied as separate values, so they
						' stay together only if the source kept them consistent.
						.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
						.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
						.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
						'宛先で設定されている内容
						.SmimeData = source.SendConfiguration.AddressInfo.SmimeData
					End With
				End With

				'------------------------------------------------------------------------------
				'　FAX送信時に設定する内容：コピー
				'------------------------------------------------------------------------------
				With .FaxConfiguration

					'------------------------------------------------------------------------------
					'　網の種類を設定：コピー
					'------------------------------------------------------------------------------
					'接続する網の設定情報
					.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

					'------------------------------------------------------------------------------
					'　FAXの基本設定：コピー
					'------------------------------------------------------------------------------
					With .FaxCommonMode
						'ファクス機能
						.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

						'------------------------------------------------------------------------------
						'　使用したい回線を選択してください：コピー
						'------------------------------------------------------------------------------
						'回線選択項目
						With .CommLine
							.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
							.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
						End With

						'------------------------------------------------------------------------------
						'　海外で使いますか：コピー
						'------------------------------------------------------------------------------
						'国番号送信設定
						.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

						'------------------------------------------------------------------------------
						'　エラー訂正は:コピー
						'------------------------------------------------------------------------------
						'誤り訂正モード
						.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

						'------------------------------------------------------------------------------
						'　V.34モデムは:コピー
						'------------------------------------------------------------------------------
						'V.34モデムON/OFF
						.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

						'------------------------------------------------------------------------------
						'　社内ファクス-親展送信：コピー
						'------------------------------------------------------------------------------
						'親展機能選択肢
						'親展送信面指定
						With .InOutSide
							.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
							.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
						End With

						'------------------------------------------------------------------------------
						'　原稿の件数を入力してください：コピー
						'------------------------------------------------------------------------------
						'原稿件数
						.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

						'------------------------------------------------------------------------------
						'　画面表示前に件数を確認する方法はどれですか。:コピー
						'------------------------------------------------------------------------------
						'画面表示前に件数を確認する
						.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

					End With

					'------------------------------------------------------------------------------
					'　特殊なFAX送信の設定
					'------------------------------------------------------------------------------
					With .FaxSendMode

						'------------------------------------------------------------------------------
						'　原稿を読み込んでダイレクト画面に移行します。：コピー
						'------------------------------------------------------------------------------
						'クイック送信
						.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

						'------------------------------------------------------------------------------
						'　パスワードを設定：コピー
						'------------------------------------------------------------------------------
						'親展用パスワード
						.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

						'------------------------------------------------------------------------------
						'　ポーリング送信：コピー
						'------------------------------------------------------------------------------
						'ポーリング送信設定
						.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

						'------------------------------------------------------------------------------
						'　Fコード を設定：コピー
						'------------------------------------------------------------------------------
						'Fコード設定
						.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

						'------------------------------------------------------------------------------
						'　IDを入力してください：コピー
						'------------------------------------------------------------------------------
						'ID文字
						.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

						'------------------------------------------------------------------------------
						'　送信予約-タイマー送信時刻を入力してください。：コピー
						'------------------------------------------------------------------------------
						'タイマー送信設定
						'タイマー送信予約時刻選択
						'タイマー送信予約時刻選択 時
						'タイマー送信予約時刻選択 分
						With .Timer
							.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
							With .TimeAccessValue
								.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
								.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
							End With
						End With

						'------------------------------------------------------------------------------
						'　送信予約-表題を入力してください。:コピー
						'------------------------------------------------------------------------------
						'表題文字
						.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

						'------------------------------------------------------------------------------
						'　送信予約-パスワードを入力してください。:コピー
						'------------------------------------------------------------------------------
						'送信パスワード文字
						.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

					End With

					'------------------------------------------------------------------------------
					'　インターネットファックスの受信能力：コピー
					'------------------------------------------------------------------------------
					'インターネットファックス受信能力
					'解像度
					'用紙サイズ
					'圧縮方式
					With .IfaxMode
						With .Capability
							' The internet-fax capability and resolution values pass through
							' Common.CCommon.ChengeBoolean before being stored in the V71 Is*
							' properties. The paper and compression flags below are copied
							' directly.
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
					End With	'End With .IFaxMode
				End With	'End With .FaxConfiguration

				'------------------------------------------------------------------------------
				'　編集フラグ
				'------------------------------------------------------------------------------
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With	'End With dest

			' The same object that was filled, which the caller also receives back through the
			' ByRef parameter.
			Return dest

		End Function

	End Class

End Namespace
