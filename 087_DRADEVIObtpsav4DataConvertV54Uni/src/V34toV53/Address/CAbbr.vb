' Converts address-book entries (Abbr) from the v34 data objects into their v53 counterparts.
' CreateCollection builds a new v53 collection from the entries that IsEnableSendMode accepts.
' MoveCollection instead overwrites existing v53 entries that are flagged Modified or Deleted,
' from a given index onward. Both paths send each entry through ConvertItem. ConvertItem copies
' the fields section by section, fills the licence data with fixed values and maps the edit flag
' through the imported CCommon helpers.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V34toV53.Common.CCommon
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Address
''' <summary>
'''Abbr用コンバータ
'''</summary>
''' <remarks></remarks>
Public Class CAbbr

	''' <summary>
	''' Abbrのコレクション変換
	''' </summary>
	''' <param name="sourceList">コピー元Abbrコレクション</param>
	''' <returns>コピー先Abbrコレクション</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As v34.Device.Address.CAbbrCollection) _
	 As v53.Device.Address.CAbbrCollection

		' Builds a fresh collection in source order and leaves out every entry that
		' IsEnableSendMode rejects, so an empty source, or one where no entry can be sent, yields
		' an empty collection. Passing Nothing as the destination makes ConvertItem allocate a new
		' v53 entry for each item.
		Dim retAbbr As New v53.Device.Address.CAbbrCollection
		For Each abbr As v34.Device.Address.CAbbr In sourceList
			If IsEnableSendMode(abbr) Then
				retAbbr.Add(ConvertItem(abbr, Nothing))
			End If
		Next

		Return retAbbr
	End Function

	''' <summary>
	''' Abbrコレクションコピー
	''' </summary>
	''' <param name="sourceList">コピー元Abbrコレクション</param>
	''' <param name="destList">コピー先Abbrコレクション</param>
	''' <param name="intStartIndex">ソース側開始インデックス番号</param>
	''' <returns>送信可能情報が追加されたかの判定に使用する変換数+変更数[0の場合未追加]</returns>
	''' <remarks>送信可能情報分が追加されている場合は、先に既存コレクションのプロパティがクリアされます。</remarks>
	Public Shared Function MoveCollection(ByVal sourceList As v34.Device.Address.CAbbrCollection _
	 , ByRef destList As v53.Device.Address.CAbbrCollection _
	 , ByVal intStartIndex As Integer) As Integer
            ' Works in two passes. First it records which destination entries, from intStartIndex
            ' on, are flagged Modified or Deleted. Then it pours the qualifying source entries
            ' into those recorded slots in order. No entries are added or removed, so destList
            ' keeps its count.
            Dim count As Integer
            Dim blnFind() As Integer = Nothing
            Dim intChgNum As Integer = 0
            Dim intBlnFindIndex As Integer = 0

            With destList
                ' The scan is guarded so that a start index past the last entry (for example 4
                ' with Count 4) records nothing. The function then skips the second pass and
                ' returns 0.
                If intStartIndex <= .Count - 1 Then
                    For count = intStartIndex To destList.Count - 1
                        Select Case destList(count).EditFlag
                            Case v53.Device.Common.CEnumDefine.EEditFlag.Modified, v53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per hit and keeps the destination
                                ' indexes in ascending order. intChgNum ends as the number of
                                ' slots that can be overwritten.
                                ReDim Preserve blnFind(intChgNum)
                                blnFind(intChgNum) = count

                                intChgNum = intChgNum + 1
                        End Select
                    Next
                End If
            End With

            Dim abbr As v34.Device.Address.CAbbr
            ' Example: destination indexes 3, 4 and 5 flagged Modified, Registered and Deleted
            ' give slots {3, 5}. Suppose the source holds A (Appended, sendable), B (Registered),
            ' C (Modified, Box send mode) and D (Deleted, sendable). A fills slot 3, B and C are
            ' skipped, and D fills slot 5, so the function returns 2.
            If intChgNum > 0 Then
                For Each abbr In sourceList
                    Select Case abbr.EditFlag
                        Case v34.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , v34.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , v34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Each qualifying source entry takes the next recorded slot until all
                            ' intChgNum are used. Source entries with other flags, or that cannot
                            ' be sent, use no slot.
                            If IsEnableSendMode(abbr) = True Then
                                If intBlnFindIndex >= intChgNum Then Exit For
                                ' The slot's AbbrNo is saved first because ConvertItem overwrites
                                ' it with the source's AbbrNo. Restoring it afterwards keeps the
                                ' slot's own number, while every other field, including EditFlag,
                                ' now comes from the source.
                                Dim strAbbrNo As String = destList(blnFind(intBlnFindIndex)).AbbrNo
                                ConvertItem(abbr, destList(blnFind(intBlnFindIndex)))
                                destList(blnFind(intBlnFindIndex)).AbbrNo = strAbbrNo
                                intBlnFindIndex += 1
                            End If
                    End Select
                Next
            End If

            ' Returns the number of slots actually overwritten, which never exceeds intChgNum. 0
            ' means nothing was moved, either because no slot was found or because no source entry
            ' qualified.
            Return intBlnFindIndex
    End Function

	''' <summary>
	''' Abbr内容物が送信可能情報であるか
	''' </summary>
	''' <param name="source">コピー元Abbr</param>
	''' <returns>True:送信可能 / False:送信不可</returns>
	''' <remarks></remarks>
	Private Shared Function IsEnableSendMode(ByVal source As v34.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered and Box send modes are rejected. Any other value, including
            ' one added to the enum later, counts as sendable.
            Select Case source.WhatIsMySendMode
                Case v34.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                 , v34.Device.Common.CEnumDefine.SendModeType.Box _
                 , v34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
    End Function

	''' <summary>
	'''Abbr変換器
	''' </summary>
	''' <param name="source">コピー元Abbr</param>
	''' <param name="dest">コピー先Abbr</param>
	''' <returns>コピー先Abbr(変更前のコピー先Abbrと同じインスタンス)</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As v34.Device.Address.CAbbr _
	 , ByRef dest As v53.Device.Address.CAbbr) As v53.Device.Address.CAbbr

		' Because dest is ByRef, a newly created instance is also handed back to the caller's
		' variable. The return value is the same object that was filled.
		If dest Is Nothing Then
			dest = New v53.Device.Address.CAbbr
		End If

		With dest
			.AbbrNo = source.AbbrNo
			.Name = source.Name
			.SearchKey = source.SearchKey
			.IsWellUse = source.IsWellUse
			.EnableCommunicationSetting = source.EnableCommunicationSetting
			' ReferLicence is always replaced with a new object. Only ReferPossibleLevel comes
			' from the source, while the use mode is fixed to "Level" and the group number to "0".
			.ReferLicence = New v53.Device.Address.Parameter.CReferLicence
			.ReferLicence.UseReferLicence = "Level"
			.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			.ReferLicence.ReferGroupNo = "0"
			' From here on, values are written into the sub-objects dest already holds rather than
			' into new ones. Those sub-objects must therefore exist on both dest and source, and
			' any of their fields not listed here keep their previous values.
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
				With .IfaxMode
					With .Capability
						' The Ifax capability and resolution values pass through ChengeBoolean
						' from the imported CCommon before being assigned. The paper and
						' compression flags below are assigned directly.
						.IsIfaxCapability = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
						With .ResolutionCapability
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

			' The edit flag is set last, mapped through GetEditFlag. In MoveCollection this
			' replaces the slot's former Modified or Deleted flag with one derived from the
			' source.
			.EditFlag = GetEditFlag(source.EditFlag)
		End With
		Return dest
	End Function
End Class
End Namespace
