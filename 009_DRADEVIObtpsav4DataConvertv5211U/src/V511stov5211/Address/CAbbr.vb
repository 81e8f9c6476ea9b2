' Converts address-book abbreviation entries from the V511s data objects into V5211 data objects.
' It can build whole new collections or overwrite chosen entries of an existing destination
' collection. CreateCollection and MoveCollection both pass sources through IsEnableSendMode and
' build each entry with ConvertItem, which copies the send, fax and Internet-fax settings field by
' field into a new or supplied destination object. MoveCollection first picks destination slots
' flagged Modified or Deleted, then fills them in order with eligible source entries while keeping
' each slot's own AbbrNo. The two Convert overloads take a separate path: every source entry, with
' no send-mode filter, is defaulted and then handed to CTransferByReflection.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V511stov5211.Common

Namespace V511stov5211.Address
    Public Class CAbbr

		''' <summary>
        ''' Create AbbrCollection
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns>CAbbrCollection</returns>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            ' A fresh destination collection is built and sources that fail IsEnableSendMode are
            ' left out, so the result can be shorter than sourceList; an empty source gives an
            ' empty collection.
            Dim DestCollection As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
				If IsEnableSendMode(item) = True Then
					' Nothing is passed as dest, so ConvertItem creates a new V5211 entry for each
					' kept source item and the result is taken from its return value.
					DestCollection.Add(ConvertItem(item, Nothing))
				End If
			Next
			Return DestCollection
		End Function

		''' <summary>
		''' Move Data : Same as MoveCollection in CAbbrCollection
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns>How to many item move</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, _
													 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
													 ByVal intStartIndex As Integer) As Integer
			Dim intIndex As Integer
			Dim intCntTarget As Integer
			Dim aryTargetIndex() As Integer = Nothing
			Dim intCntIndex As Integer
			intCntTarget = 0
			intCntIndex = 0
			' destWork refers to the same collection as destList, so the entries overwritten below
			' are the caller's own; setting destWork to Nothing at the end only drops the local
			' reference.
			Dim destWork As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection = destList
			' Nothing is moved and 0 is returned unless intStartIndex is below destList.Count.
			If intStartIndex < destWork.Count Then

				' Scans from intStartIndex to the end of the destination and records the index of
				' every slot whose EditFlag is Modified or Deleted, the only slots that can be
				' overwritten. Example: with five entries flagged other, other, Modified, other,
				' Deleted and intStartIndex 1, aryTargetIndex ends up {2, 4} and intCntTarget is
				' 2.
				For intIndex = intStartIndex To destWork.Count - 1 'Chk Specified Range By Destination
					Select Case destWork.Item(intIndex).EditFlag
						Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
						Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
						' The empty Modified and Deleted cases let those slots fall through to the
						' recording code after End Select; any other flag skips the slot.
						Case Else
							Continue For
					End Select
					' The array grows by one element per match, so intCntTarget always equals its
					' length and the indices stay in ascending order.
					ReDim Preserve aryTargetIndex(intCntTarget)
					aryTargetIndex(intCntTarget) = intIndex
					intCntTarget += 1
				Next

				' When no slot in the range matched, nothing is written and 0 is returned.
				If 0 < intCntTarget Then 'Exists Edit/Delete In Specified Range
					For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
						' Stops once every recorded slot has been filled; surplus source entries
						' are ignored.
						If intCntIndex >= intCntTarget Then
							Exit For
						End If
						' Only source entries whose EditFlag is Registered or Appended are
						' candidates; others are skipped without using up a slot.
						Select Case item.EditFlag
							Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered

								' An entry that fails IsEnableSendMode also leaves intCntIndex
								' unchanged, so the next eligible entry takes the same slot.
								If IsEnableSendMode(item) = True Then
									' ConvertItem overwrites AbbrNo from the source, so the slot's
									' own number is saved here and written back after the copy;
									' every other field, EditFlag included, ends up taken from the
									' source entry.
									Dim strAbbrNo As String = destWork(aryTargetIndex(intCntIndex)).AbbrNo
									ConvertItem(item, destWork(aryTargetIndex(intCntIndex)))
									destWork(aryTargetIndex(intCntIndex)).AbbrNo = strAbbrNo
									intCntIndex += 1
								End If

						End Select
					Next
				End If
			End If
			destWork = Nothing
			' Returns how many slots were filled, from 0 up to intCntTarget. Continuing the
			' example, three eligible source entries fill slots 2 and 4 and return 2, while a
			' single eligible entry fills only slot 2 and returns 1.
			Return intCntIndex
		End Function

        ''' <summary>
        ''' Is Enable SendMode
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As Boolean

            ' Returns False when WhatIsMySendMode reports NotRegistered and True for every other
            ' send mode, so unregistered entries never reach the destination through
            ' CreateCollection or MoveCollection.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

		''' <summary>
		''' Convert to Dest Data
		''' </summary>
		''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

            ' When dest is Nothing a new entry is created, and because dest is ByRef the caller's
            ' variable then points to it; otherwise the supplied object is updated in place and
            ' also returned.
            If dest Is Nothing Then
				dest = New DataObjectV5211.Device.Address.CAbbr
			End If

            With dest
                .AbbrNo = source.AbbrNo

                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The nested With blocks follow the source's object tree and assign individual
                ' properties, so dest fields not named here keep what dest already held, which is
                ' the defaults for a newly created entry.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo besides the
                        ' entry-level AbbrNo; MoveCollection restores only the entry-level one.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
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
                        ' Applied after both flags are copied: if the source has ECM off and V.34
                        ' modem off together, the destination keeps ECM off but clears V.34 off,
                        ' so both are never True on dest. Example: source True/True gives IsEcmOFF
                        ' True and IsV34ModemOFF False, while True/False passes through unchanged.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsV34ModemOFF = False
                        End If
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source resolution capabilities are strings, turned into
                                ' Booleans by ChengeBoolean, so an empty source value becomes
                                ' False.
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

                ' EditFlag is mapped between the two versions' enums by CCommon.GetEditFlag rather
                ' than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False, and in Visual Basic a Nothing string also compares equal to
        ''' "", so it too gives False. Any other text goes to CBool, which accepts "True", "False"
        ''' or numeric text (nonzero meaning True) and throws InvalidCastException for anything
        ''' else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Convert to CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection</param>
        ''' <returns>CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, converts every source entry with no send-mode filter, so
            ' the result has the same count and order as sourceList.
            Dim DestCollection As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr
            For Each item In sourceList
                DestCollection.Add(CAbbr.Convert(item))
            Next
            Return DestCollection

        End Function

        ''' <summary>
        ''' Convert to DataObjectV5211.CAbbr
        ''' </summary>
        ''' <param name="source">CAbbr</param>
        ''' <returns>CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so any property the transfer does not set
            ' keeps its default value.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            dest.SetDefault(True)

            ' Transfer is given an Object-typed variable, but dest, not objDest, receives the
            ' EditFlag and is returned. The flag is written after the transfer, so the mapped
            ' value replaces anything the transfer put there.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)

            '相手側にEditFlagを変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function

    End Class
End Namespace
