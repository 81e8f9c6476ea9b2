' Converts V4.2 address-book data (abbreviated entries, group entries and program keys) into the
' matching V5.3 objects. CAbbr has two paths: CreateCollection and MoveCollection filter entries
' by send mode and copy every field by hand through ConvertItem, while Convert copies through
' CTransferByReflection onto a defaulted object. MoveCollection reuses existing destination
' objects instead of adding new ones, so it depends on ConvertItem writing into an instance it is
' given. Each converter finishes by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V42toV53.Address
	Public Class CAbbr
		''' <summary>
		''' Builds a new collection with one converted entry for each source entry that
		''' IsEnableSendMode accepts; rejected entries are dropped, so the result can be shorter
		''' than sourceList, and an empty source gives an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
			Dim destList As DataObjectV53.Device.Address.CAbbrCollection = New DataObjectV53.Device.Address.CAbbrCollection

			For Each eachSourceType As DataObjectV42.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(eachSourceType) = True Then
					' Passing Nothing makes ConvertItem allocate a fresh V5.3 entry, which is then
					' added.
					destList.Add(ConvertItem(eachSourceType, Nothing))
				End If
			Next

			Return destList
		End Function
		''' <summary>
		''' Overwrites existing destination entries in place and returns how many were overwritten.
		''' Only entries at intStartIndex or later that are flagged MOD or DEL are overwritten.
		''' Qualifying source entries fill those slots in order: the first goes into the first
		''' flagged slot, and so on, each taking the next index from intEditSum. Once every flagged
		''' slot is filled, the remaining qualifying entries are not moved.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intCnt As Integer = 0
			Dim intLen As Integer
			' intEditSum grows one element at a time through ReDim Preserve and holds the
			' destination indexes of reusable slots; intLen is its length, and intSumCnt counts
			' the slots already filled, which is also the return value.
			Dim intEditSum As Integer() = Nothing
			intLen = 0
			Dim intSumCnt As Integer = 0

			' Despite its name this variable walks the source list, which is why it is typed as a
			' V4.2 entry.
			Dim eachDestType As DataObjectV42.Device.Address.CAbbr
			With destList
				' When intStartIndex is beyond the last index, nothing is scanned and 0 is
				' returned.
				If intStartIndex < .Count Then
					' Collects the reusable slots. For example, with five destination entries,
					' intStartIndex 2, and entries 2 and 4 flagged Registered or Deleted,
					' intEditSum becomes {2, 4} and intLen becomes 2.
					For intCnt = intStartIndex To .Count - 1
						Select Case .Item(intCnt).EditFlag
							Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
								ReDim Preserve intEditSum(intLen)
								intEditSum(intLen) = intCnt
								intLen = intLen + 1
						End Select
					Next
					'-- EditFlag = MOD or DEL が存在する場合のみ
					If intLen > 0 Then
						' A source entry qualifies only if its EditFlag is one of the three
						' numeric values listed and IsEnableSendMode accepts it. Continuing the
						' example, three qualifying entries fill slots 2 and 4 in order, the third
						' one reaches Exit For, and 2 is returned.
						For Each eachDestType In sourceList
							Select Case eachDestType.EditFlag
								Case CType(0, DataObjectV42.Device.Common.CEnumDefine.EEditFlag), CType(1, DataObjectV42.Device.Common.CEnumDefine.EEditFlag), CType(3, DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
									If IsEnableSendMode(eachDestType) = True Then
										' The bound is checked only after an entry qualifies, so
										' intEditSum is never indexed past its last element.
										If intSumCnt >= intLen Then Exit For
										' ConvertItem overwrites AbbrNo with the source's number,
										' so the slot's own AbbrNo is saved here and restored
										' afterwards; the reused slot keeps its number and only
										' its content changes.
										Dim strAbbrNo As String = .Item(intEditSum(intSumCnt)).AbbrNo
										' The existing destination object is passed in, so
										' ConvertItem writes into it in place; its ReferLicence is
										' replaced with a new object, while its other sub-objects
										' are updated field by field.
										ConvertItem(eachDestType, .Item(intEditSum(intSumCnt)))
										.Item(intEditSum(intSumCnt)).AbbrNo = strAbbrNo
										intSumCnt = intSumCnt + 1
									End If
							End Select
						Next
					End If
				End If
			End With

			Return intSumCnt
		End Function
		''' <summary>
		''' Returns False for the three numeric send-mode values listed and True for every other
		''' mode; CreateCollection and MoveCollection both use it to skip entries in those modes,
		''' and Convert does not call it.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean
			Select Case source.WhatIsMySendMode()
				'-- Network SMB Double
				Case CType(4, DataObjectV42.Device.Common.CEnumDefine.SendModeType), CType(11, DataObjectV42.Device.Common.CEnumDefine.SendModeType), CType(12, DataObjectV42.Device.Common.CEnumDefine.SendModeType)
					Return False

				Case Else
					Return True
			End Select
		End Function
		''' <summary>
		''' Copies each field by hand from source into dest, creating dest when it is Nothing;
		''' because dest is ByRef, a caller that passes a variable also receives the new instance.
		''' Only ReferLicence is created here; every other nested group is written into a sub-object
		''' dest already holds, so a dest without those sub-objects cannot be filled.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.Address.CAbbr
			End If

			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse
				.EnableCommunicationSetting = source.EnableCommunicationSetting
				' ReferLicence is not copied as a whole: a new object gets UseReferLicence fixed
				' to "Level" and ReferGroupNo fixed to "0", and only ReferPossibleLevel comes from
				' the source.
				.ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence

                '-- '09/02/24 ReferLicence 下位Object 変換
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The send configuration is copied member by member, including each per-mode
                ' address group and the S/MIME fields, so a member added to either version's
                ' object is not carried over unless it is listed here.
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

					'-- '09/02/13 AddressInfo 下位Object 変換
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
					'-- '09/02/18 下位Object 変換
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V4.2 resolution flags are strings and the V5.3 flags are
                                ' Booleans, so each one goes through ChengeBoolean.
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
			End With

			' EditFlag is mapped by member name through CCommon.GetEditFlag rather than copied
			' directly.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
		''' <summary>
		''' An empty string gives False, and because Visual Basic's = treats Nothing as equal to "",
		''' a Nothing value also gives False. Any other text goes through CType, which accepts
		''' "True", "False" and numeric strings (nonzero is True) and throws InvalidCastException
		''' for anything else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If (strParam = "") Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If
		End Function
		''' <summary>
		''' Unlike CreateCollection, this converts every entry without a send-mode filter, so the
		''' result always has as many entries as sourceList.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
			Dim destList As DataObjectV53.Device.Address.CAbbrCollection = New DataObjectV53.Device.Address.CAbbrCollection
			For Each eachSource As DataObjectV42.Device.Address.CAbbr In sourceList
				destList.Add(Convert(eachSource))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
			Dim dest As DataObjectV53.Device.Address.CAbbr = New DataObjectV53.Device.Address.CAbbr
			' Defaults are applied first, so the reflection transfer lays source values over a
			' defaulted object; any member the transfer does not set keeps its default.
			dest.SetDefault(True)
			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)
			' EditFlag is set after the transfer, so the result carries the mapped value whatever
			' the transfer wrote to that member.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
	Public Class CGroupAbbr
		''' <summary>
		''' Converts every group entry in order, with no filtering.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
			Dim destList As DataObjectV53.Device.Address.CGroupAbbrCollection = New DataObjectV53.Device.Address.CGroupAbbrCollection
			For Each eachSource As DataObjectV42.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(eachSource))
			Next

			Return destList
		End Function
		''' <summary>
		''' Copies fields by hand onto a defaulted group entry. AbbrNoList is rebuilt as a new list
		''' of the same strings in the same order, and all three ReferLicence members come from the
		''' source, unlike CAbbr.ConvertItem, which fixes two of them.
		''' </summary>
		Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
			Dim dest As DataObjectV53.Device.Address.CGroupAbbr = New DataObjectV53.Device.Address.CGroupAbbr
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
			For Each eachSource As String In source.AbbrNoList
				dest.AbbrNoList.Add(eachSource)
			Next
			dest.Model = source.Model

            '-- '09/02/25 ReferLicence メンバー構成変更
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' These assignments write into the ReferLicence that dest already holds after
            ' SetDefault; no ReferLicence is created here.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
	Public Class CProgramKey
		''' <summary>
		''' Converts every program key in order, with no filtering.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
			Dim destList As DataObjectV53.Device.Address.CProgramKeyCollection = New DataObjectV53.Device.Address.CProgramKeyCollection
			For Each eachSource As DataObjectV42.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(eachSource))
			Next

			Return destList
		End Function
		''' <summary>
		''' Follows the same pattern as CAbbr.Convert: defaults first, then the reflection transfer,
		''' then the mapped EditFlag.
		''' </summary>
		Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
			Dim objDest As Object
			Dim dest As DataObjectV53.Device.Address.CProgramKey = New DataObjectV53.Device.Address.CProgramKey
			dest.SetDefault(True)
			objDest = dest
			CTransferByReflection.Transfer(source, objDest)
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
