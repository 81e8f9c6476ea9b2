' Converts address abbreviation entries from the V345 data objects into V54 data objects.
' CreateCollection builds a new V54 collection, while MoveCollection writes into chosen items of
' an existing one; both skip entries whose send mode fails IsEnableSendMode and copy fields
' through ConvertItem. ConvertItem copies the properties by hand. It fixes the referral licence to
' level mode with group "0", turns the string resolution flags into Booleans with ChengeBoolean,
' and maps EditFlag through CCommon.GetEditFlag. The Convert overloads work differently: they
' apply no send-mode filter, fill a SetDefault(True) object and copy by reflection, then map
' EditFlag the same way.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Common

Namespace V345toV54.Address

	''' <summary>宛先短縮コンバーター </summary>
	''' <remarks>宛先短縮情報のコンバーター
	''' </remarks>
	Public Class CAbbr

#Region " Convert関数 "
		''' <summary> 短縮コレクションの変換 </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks>変換先オブジェクトはnewで生成して返す</remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
			' A fresh collection is built on every call and sourceList is only read, so an empty
			' source gives an empty result.
			Dim objDest As New DataObjectV54.Device.Address.CAbbrCollection

			Dim sourceChild As DataObjectV345.Device.Address.CAbbr
			' Entries whose send mode is NotRegistered, Ifax or Fax are dropped, and the rest keep
			' their order. For example, five source entries with two in Fax mode give three
			' results.
			For Each sourceChild In sourceList
				If IsEnableSendMode(sourceChild) = True Then
					' Passing Nothing makes ConvertItem allocate a new V54 object, which becomes
					' the added item.
					objDest.Add(ConvertItem(sourceChild, Nothing))
				End If
			Next

			Return objDest

		End Function

		''' <summary>
		''' 短縮コレクションの移送
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Used as the loop index over destList positions.
			Dim intSearchFlag As Integer
			' Collects, in ascending order, the destList indices whose EditFlag is Appended or
			' Modified; intResultValue counts them.
			Dim intSourceArray() As Integer = Nothing
			' Counts source entries written so far. It also indexes intSourceArray and is the
			' value returned.
			Dim intDestArray As Integer = 0
			Dim intResultValue As Integer = 0
			Dim sourceChild As DataObjectV345.Device.Address.CAbbr

			With destList
				' Nothing is done and 0 is returned unless intStartIndex is at or below the last
				' index of destList.
				If intStartIndex <= (.Count - 1) Then
					' Example: with Count = 6, intStartIndex = 2, and items 2, 4 and 5 flagged
					' Modified, the scan leaves intSourceArray = {2, 4, 5} and intResultValue = 3.
					For intSearchFlag = intStartIndex To (.Count - 1)
						Select Case .Item(intSearchFlag).EditFlag
							Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
								'変更のみ適用する

								ReDim Preserve intSourceArray(intResultValue)
								intSourceArray(intResultValue) = intSearchFlag
								intResultValue += 1
						End Select
					Next

					' If no item from intStartIndex on is Appended or Modified, the source list is
					' never read and 0 is returned.
					If intResultValue > 0 Then
						For Each sourceChild In sourceList
							' Only source entries flagged Appended, Registered or Deleted are
							' candidates. These are V345 flags, separate from the V54 flags tested
							' on destList.
							Select Case sourceChild.EditFlag
								Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
									If Address.CAbbr.IsEnableSendMode(sourceChild) = True Then
										' Stops once every collected slot has been filled, so any
										' further qualifying source entries are not written
										' anywhere.
										If intDestArray >= intResultValue Then Exit For
										' The destination item is not Nothing, so ConvertItem
										' writes into that existing object, EditFlag included.
										' Example: with slots {2, 4, 5} and sources A (Appended),
										' B (Fax mode), C (Registered), D (Deleted), A goes to 2,
										' B is skipped, C to 4, D to 5.
										ConvertItem(sourceChild, .Item(intSourceArray(intDestArray)))
										intDestArray += 1
									End If
							End Select
						Next
					End If
				End If
			End With

			' Returns how many destination items were overwritten, which can be fewer than the
			' number of slots found.
			Return intDestArray
		End Function

		''' <summary> 利用可能Send機能の条件に該当するか評価 </summary>
		''' <param name="source">Abbr</param>
		''' <returns>実行可否条件に適合する場合 True</returns>
		''' <remarks></remarks>
		Private Overloads Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean
			' NotRegistered, Ifax and Fax are the only modes rejected; any other mode, including
			' ones added later, is accepted.
			Select Case source.WhatIsMySendMode()
				Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax, DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax
					Return False
				Case Else
					Return True
			End Select

		End Function

		''' <summary><paramref name="source"></paramref>の内容を<paramref name="dest"></paramref>に変換する </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト(Nothing可)</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

			' dest is ByRef, so an object created here is also handed back through the caller's
			' variable, as well as returned.
			If dest Is Nothing Then
				dest = New DataObjectV54.Device.Address.CAbbr
			End If

			' Only ReferLicence is replaced below. Nested objects such as SendConfiguration,
			' AddressInfo, SmimeSetting and FaxConfiguration are written through as they stand, so
			' they must already exist on dest and on source.
			With dest
				' データを設定
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
				.IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

				' A new licence object replaces any existing one, so earlier licence values on a
				' reused dest are discarded rather than merged.
				.ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence

				' The mode is fixed to "Level" and the group number to "0"; only the referable
				' level comes from the source.
				.ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.ReferGroupNo = "0"

				' SendConfiguration is copied field by field, covering notification, e-mail and
				' every per-mode address block, whichever send mode the entry uses.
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
							' The password is copied as stored in the source, without any
							' conversion.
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

                        ' The S/MIME setting is copied one property at a time into dest's existing
                        ' SmimeSetting, while SmimeData is assigned directly.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

						' 署名無効条件の為、データ追加処理は無し

					End With

				End With
				' FaxConfiguration is copied field by field in the same way: network fax model,
				' common fax options, send options and the Ifax capability.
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
								' The timer's hour and minute are copied separately, with no range
								' checks here.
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
                                ' In V345 the resolution flags are strings and in V54 they are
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

				' EditFlag changes enum type between versions, so it is mapped through the shared
				' helper instead of being assigned directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			End With
			Return dest

        End Function

        ''' <summary>
        ''' Turns a V345 string flag into a Boolean. An empty string gives False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so a Nothing value also returns
            ' False instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True"/"False" and numeric text, where any nonzero number gives
                ' True. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

#End Region

#Region "Converter Method"
		''' <summary> ShortAddressコレクションの変換 </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
			' Unlike CreateCollection, every source entry is converted here with no send-mode
			' filter, so the result has the same count as the source.
			Dim objDest As New DataObjectV54.Device.Address.CAbbrCollection
			Dim sourceChild As DataObjectV345.Device.Address.CAbbr

			For Each sourceChild In sourceList
				objDest.Add(Convert(sourceChild))
			Next
			Return objDest

		End Function

		''' <summary> ShortAddressの変換 </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
			' This path uses reflection instead of ConvertItem, so fixed values such as the
			' "Level" licence mode are not applied here.
			Dim objDest As New DataObjectV54.Device.Address.CAbbr

			' Runs before the transfer, so the reflection copy writes over what SetDefault set,
			' and any property it does not match keeps that value.
			objDest.SetDefault(True)
			' Transfer receives an Object-typed variable. Because objDest is what gets returned,
			' only changes made to this object reach the caller, not a reassignment of objTmp.
			Dim objTmp As Object = objDest
			CTransferByReflection.Transfer(source, objTmp)
			'Static２対応 ADD BEGIN 2009.01.22
			objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			'Static２対応 ADD END 2009.01.22

			Return objDest

		End Function

#End Region

	End Class
End Namespace
