' Converts V511s address-book entries (CAbbr) into V66 entries. Option Strict Off is set so that
' ChengeBoolean can return a String where a Boolean is declared. CreateCollection builds a new V66
' collection from only the source entries whose send mode is registered, making each one with
' ConvertItem. MoveCollection instead writes converted source entries over existing destination
' entries marked Modified, pairing them in order from a start index. ConvertItem copies field by
' field into the nested V66 objects, while the Convert overloads copy by reflection onto a
' defaulted object, and every path ends by mapping EditFlag through CCommon.GetEditFlag.
Option Strict Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports CEnumDeviceV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports CEnumDeviceV51s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine

Namespace V511stoV66.Address
Public Class CAbbr
	''' <summary>
	''' アドレス帳コレクション作成
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overloads Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection

		'アドレス帳コレクション作成
		Dim destList As New DataObjectV66.Device.Address.CAbbrCollection ' コレクション作成
		' Source order is kept and entries whose send mode is NotRegistered are dropped, so the
		' result can be shorter than sourceList; an empty source gives an empty collection.
		For Each sourceItem As DataObjectV511s.Device.Address.CAbbr In sourceList
			If IsEnableSendMode(sourceItem) Then
				'アドレスデスティネーション項在り の場合、新アドレスに追加
				destList.Add(ConvertItem(sourceItem, Nothing))
			End If
		Next

		Return destList

	End Function
	''' <summary>
	''' </summary>
	''' <param name="sourceList"></param>
	''' <param name="destList"></param>
	''' <param name="intStartIndex"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overloads Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
		' Returns how many destination entries were overwritten. The first phase records the
		' indices from intStartIndex to the end of destList whose EditFlag is Modified. The second
		' phase walks sourceList and converts each Registered or Modified entry with an enabled
		' send mode into the next recorded destination. Example: destList has 5 entries,
		' intStartIndex is 2 and entries 2 and 4 are Modified, so arrIndex is {2, 4}; the first
		' eligible source fills entry 2, the second fills entry 4, a third ends the loop, and 2 is
		' returned. A start index past the last entry returns 0 and changes nothing.
		Dim i As Integer
		Dim arrIndex As Integer()
		Dim arrIndexCnt As Integer
		Dim updateCnt As Integer

		' arrIndex stays Nothing until the first match, which is why the second phase runs only
		' when arrIndexCnt is above zero.
		arrIndex = Nothing
		arrIndexCnt = 0
		updateCnt = 0

		' 更新（DataConvertV42_2.VBでも使用。）
		If intStartIndex <= destList.Count - 1 Then
			For i = intStartIndex To destList.Count - 1
				' Only Modified destinations are candidates; every other flag skips the index.
				Select Case destList(i).EditFlag
					Case CEnumDeviceV66.EEditFlag.Modified, CEnumDeviceV66.EEditFlag.Modified
					Case Else : Continue For
				End Select
				' 処理対象データを保持
				ReDim Preserve arrIndex(arrIndexCnt)
				arrIndex(arrIndexCnt) = i
				arrIndexCnt += 1
			Next
			If arrIndexCnt > 0 Then
				' 変換
				Dim srcCommunicationItem As DataObjectV511s.Device.Address.CAbbr
				For Each srcCommunicationItem In sourceList
					Select Case srcCommunicationItem.EditFlag
						' Source entries with any other edit flag are passed over and do not use
						' up a destination slot.
						Case CEnumDeviceV51s.EEditFlag.Registered, CEnumDeviceV51s.EEditFlag.Modified, CEnumDeviceV51s.EEditFlag.Modified
							If IsEnableSendMode(srcCommunicationItem) Then
								' Checked before converting, so surplus eligible source entries
								' are ignored once every recorded destination has been filled.
								If updateCnt >= arrIndexCnt Then Exit For
								' The destination element is not Nothing here, so ConvertItem
								' fills that existing object instead of creating a new one, and
								' the list keeps its length and positions.
								ConvertItem(srcCommunicationItem, destList(arrIndex(updateCnt)))
								updateCnt += 1
							End If
					End Select
				Next
			End If
		End If

		' When there are fewer eligible source entries than recorded indices, the remaining
		' Modified destinations are left as they were.
		Return updateCnt
	End Function
	''' <summary>
	''' 有効な sendMode であるか否かを返します。
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns>判断結果を返します。</returns>
	''' <remarks></remarks>
	Private Shared Function IsEnableSendMode(ByVal source As DataObjectV511s.Device.Address.CAbbr) As Boolean
		' The send mode comes from the entry's own WhatIsMySendMode; only NotRegistered counts as
		' disabled, and any other value is enabled.
		Select Case source.WhatIsMySendMode()
			Case CEnumDeviceV51s.SendModeType.NotRegistered, CEnumDeviceV51s.SendModeType.NotRegistered, CEnumDeviceV51s.SendModeType.NotRegistered
				Return False
			Case Else
				Return True
		End Select
	End Function


	''' <summary>
	''' アドレス変換
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

        'Destクラス
        If dest Is Nothing Then
            ' With no destination given, a fresh V66 entry is made. The nested objects written
            ' below (SendConfiguration, FaxConfiguration and their children) are used as they
            ' exist on dest and are not created here, and every source sub-object is read without
            ' a Nothing check.
            dest = New DataObjectV66.Device.Address.CAbbr
        End If

        With dest
            'Addressの部分転送
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new object, so whatever a passed-in dest held
            ' is discarded; UseReferLicence is fixed to "Level" and the group to "0", and only the
            ' refer-possible level comes from the source.
            .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                '通知モードを取得
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                'E-Mail情報を取得
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType

				'アドレス情報を取得
				With .AddressInfo
					' SendMode is copied as it stands, and the per-mode settings below are copied
					' for every mode, not only the one SendMode selects.
					.SendMode = source.SendConfiguration.AddressInfo.SendMode
					With .EmailMode
						.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
					End With
					With .FtpServerMode
                        '2012/04/18 TA_MS4 start クラス交換対応
						.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
						.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
						.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
						.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
						.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
						.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
						.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
						.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        '2012/04/18 TA_MS4 end クラス交換対応
					End With
					With .SmbMode
                        '2010/06/24 ベースライン追従 元データ喪失問題
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
					End With
					With .BoxMode
                        '2010/06/24 ベースライン追従 元データ喪失問題
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
					End With
					With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
					End With
					With .IfaxMode
                        '2012/04/18 TA_MS4 start クラス交換対応
						.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        '2012/04/18 TA_MS4 end クラス交換対応

					End With
					With .SipFaxMode
                        '2010/06/24 ベースライン追従 元データ喪失問題
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
					End With

					With .IPAddressFaxMode
                        '2012/04/18 TA_MS4 start クラス交換対応
						.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
						.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        '2012/04/18 TA_MS4 end クラス交換対応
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
					' These numbers belong to AddressInfo and are copied separately from the
					' entry-level AbbrNo set at the top.
					.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
					.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    '2010/06/29 ベースライン追従 元データ喪失問題
                    ''2014/12/05 @@@ADD_S
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    ''2014/12/05 @@@ADD_E
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

			End With

			With .FaxConfiguration
				'機器構成情報/ネットワークFAX設定
				'機器構成情報/FAX共通設定
				'機器構成情報/FAX送信設定
				'機器構成情報/IFAX設定
				'2010/06/24 ベースライン追従 元データ喪失問題
				'機器構成情報/SIP-FAX設定
				'機器構成情報/IPアドレスFAX設定
				'機器構成情報/WebDav通信先アドレス
				'翻訳モデル変換
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

				With .FaxCommonMode
					.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
					With .CommLine
                        '2010/06/24 ベースライン追従 元データ喪失問題
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
					End With
					.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
					.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
					' Copied first and then corrected on the destination: when both V34 modem off
					' and ECM off are set, V34 off is cleared. Example: source IsEcmOFF True and
					' IsV34ModemOFF True give dest IsEcmOFF True and IsV34ModemOFF False; any
					' other combination passes through unchanged.
					.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
					'旧(v51a)、新(v55以降)の定義の差吸収として、この条件を判定
					If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then
						.IsV34ModemOFF = False
					End If
					With .InOutSide
                        '2010/06/24 ベースライン追従 元データ喪失問題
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
                    '2010/08/20 SF:Bug-07558 リミットコード連続発行問題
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
							' The source resolution flags are strings; ChengeBoolean turns an
							' empty one into False and converts any other through implicit
							' String-to-Boolean conversion.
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

			'共通設定
			.EditFlag = DataConvertV66.UnityToUnity.V511stoV66.Common.CCommon.GetEditFlag(source.EditFlag)
		End With
		' The same object also reaches the caller through the ByRef dest, so a caller that passed
		' Nothing receives the new entry both ways.
		Return dest
	End Function
	''' <summary>
	''' 値を入れ込む
	''' </summary>
	''' <param name="strParam"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		' In Visual Basic a Nothing string also compares equal to "", so a missing value also
		' gives False.
		If strParam = "" Then
			Return False
		Else
			' Relies on Option Strict Off for the implicit conversion. Text such as "True",
			' "False" or a number converts, while text in no Boolean or numeric form raises
			' InvalidCastException at run time.
			Return strParam
		End If
	End Function
	''' <summary>
	''' 機器構成情報/アドレス帳
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal sourceList As CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection

		'アドレス帳情報生成
		Dim convertAbbrList As New DataObjectV66.Device.Address.CAbbrCollection

		'アドレス帳情報にCAbbrCollectionの要素を追加
		Dim sourceAbbr As DataObjectV511s.Device.Address.CAbbr
		' Unlike CreateCollection, every entry is converted, including those with a NotRegistered
		' send mode, and order is kept.
		For Each sourceAbbr In sourceList
			convertAbbrList.Add(Convert(sourceAbbr))
		Next

		'リターン値セット
		Return convertAbbrList
	End Function

	''' <summary>
	''' アドレス帳
	''' </summary>
	''' <param name="source"></param>
	''' <returns></returns>
	''' <remarks>SendModeType、EditFlagの変換を行う。</remarks>
	Public Overloads Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
		'送信宛先インスタンス生成
		Dim ret As New DataObjectV66.Device.Address.CAbbr

		'送信宛先
		ret.SetDefault(True)
		' SetDefault(True) runs first so that any member the reflection transfer does not fill
		' keeps its default. EditFlag is assigned after the transfer so the mapped value replaces
		' whatever the transfer wrote.
		Dim target As Object = ret
		CTransferByReflection.Transfer(source, target)

		'共通
		ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

		'全体情報リターン
		Return ret
	End Function
End Class
End Namespace
