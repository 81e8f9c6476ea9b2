' Converts address book data (CAbbr, CGroupAbbr and CProgramKey objects and their collections)
' from the DataObjectV66 model into DataObjectV63 objects. CAbbr has two paths. CreateCollection
' and MoveCollection filter entries by send mode and copy fields one by one through ConvertItem.
' Convert resets a new object with SetDefault(True) and then copies by reflection. MoveCollection
' overwrites items that already exist in the caller's destination list, so that list must already
' hold the slots to fill. Every conversion here sets EditFlag through Common.CCommon.GetEditFlag
' as its last step, and all members are Shared, so no state is kept between calls.
Namespace V66toV63.Address
#Region "class documents"
#End Region
	''' <summary>
	''' Converts CAbbr entries. IsEnableSendMode and ConvertItem are the per-item steps that
	''' CreateCollection and MoveCollection loop over.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' Convert for Collection
		''' </summary>
		''' <param name="sourceList">UnityV66 Collection</param>
        ''' <returns>UnityV63 Collection</returns>
		''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
            Dim retList As New DataObjectV63.Device.Address.CAbbrCollection
            For Each item As DataObjectV66.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList and the positions no longer line up with the source.
                If (IsEnableSendMode(item)) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V63 object for each kept
                    ' entry.
                    retList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return retList
        End Function

		''' <summary>
		''' Conversion to CAbbrCollection(UnityV66 -&gt; UnityV63)
		''' </summary>
		''' <param name="sourceList">Source list(UnityV66)</param>
		''' <param name="destList">Destination list(UnityV63)</param>
		''' <param name="intStartIndex">Start index of destList</param>
		''' <returns>Number of moved</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intIndex As Integer
			' Counts the free destination slots found. It is also the valid length of
			' intAddressNoList.
			Dim intAvailableNum As Integer = 0
			' Holds destList indexes of the slots to overwrite, in ascending order. It grows one
			' element per slot found and stays Nothing when none are found.
			Dim intAddressNoList() As Integer = Nothing
			' Next position in intAddressNoList to fill. When the method ends, this is the number
			' of entries written.
			Dim intAddressNoListIndex As Integer = 0
			'Index list of editFlag is 'B'(2) or 'D'(4) in Unity63. (index of destList)
			With destList
				' A start index past the last item skips everything. Nothing is written and 0 is
				' returned.
				If intStartIndex <= .Count - 1 Then
					For intIndex = intStartIndex To .Count - 1
						' Only destination items whose EditFlag is Modified become slots. Any
						' other flag continues with the next index.
						Select Case .Item(intIndex).EditFlag
							Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
							Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select
						' ReDim Preserve keeps the slots already recorded while growing the array
						' to intAvailableNum + 1 elements.
						ReDim Preserve intAddressNoList(intAvailableNum)
						intAddressNoList(intAvailableNum) = intIndex
						intAvailableNum += 1
					Next intIndex
					' Example: destList has 5 items, intStartIndex is 1, and items 1 and 3 are
					' Modified, so the slots are {1, 3}. The first qualifying source entry
					' overwrites item 1, the second overwrites item 3, and a third ends the loop.
					' The method returns 2.
					If intAvailableNum > 0 Then
						For Each abbrItem As DataObjectV66.Device.Address.CAbbr In sourceList
							' A source entry is used only if its EditFlag is Modified and its send
							' mode is registered. Other entries are skipped and do not use up a
							' slot.
							Select Case abbrItem.EditFlag
								Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
																		DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
																		DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
									If (IsEnableSendMode(abbrItem)) = True Then
										' Stops once every slot is filled. Any remaining
										' qualifying source entries are not written anywhere.
										If intAddressNoListIndex >= intAvailableNum Then Exit For
										' The existing destination item is passed as dest, so
										' ConvertItem fills it in place instead of creating a new
										' object.
										ConvertItem(abbrItem, .Item(intAddressNoList(intAddressNoListIndex)))
										intAddressNoListIndex += 1
									End If
							End Select
						Next abbrItem
					End If
				End If
			End With
			Return intAddressNoListIndex
		End Function

		''' <summary>
		''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
		''' send mode.
		''' </summary>
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66.Device.Address.CAbbr) As Boolean
			Select Case source.WhatIsMySendMode()
				Case DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					 DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
					DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered

					Return False
				Case Else
					Return True
			End Select
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source"> UnityV66</param>
		''' <param name="dest">UnityV63</param>
		''' <returns></returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.Address.CAbbr, ByRef dest As DataObjectV63.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

			' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
			' receives the new object.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.Address.CAbbr
			End If
			With dest
				.AbbrNo = source.AbbrNo
				.Name = source.Name
				.SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


				'ReferLicence
				.ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence

                ' The licence is rebuilt, not copied. UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
                ' CGroupAbbr.Convert, by contrast, copies all three.
                .ReferLicence.UseReferLicence = "Level"
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

				'SendConfigration
                With .SendConfiguration
                    ' SendConfiguration, FaxConfiguration and their nested objects are written
                    ' into the instances dest already holds rather than replaced. The code relies
                    ' on dest, whether new or passed in, having them created.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FtpServerMode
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
                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FaxMode

                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' These two numbers are copied as-is. No check is made that they match the
                        ' entry's own AbbrNo or an existing group.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo


                        'Smime
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' Unlike ReferLicence, SmimeSetting is not replaced, so its other members
                        ' keep whatever dest already held.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
				End With

				'FaxConfigration

                With .FaxConfiguration

                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    'FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IfaxMode
                    With .IfaxMode

                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability
                            With .ResolutionCapability
                                ' Each resolution value goes through ChengeBoolean, so an empty or
                                ' Nothing value becomes False, while text that CBool cannot read
                                ' throws.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' Set last, after all other fields, from the source flag mapped by GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The same object also reaches the caller through the ByRef dest, so callers can use
            ' either one.
            Return dest


		End Function

		

		''' <summary>
		''' Convert from string to boolean
		''' </summary>
		''' <param name="strParam">Boolen of string type</param>
		''' <returns>Return custom bollean</returns>
		''' <remarks>If input srtParam is nothing, False will be returned. Raises Error if srtParam is invalid boolean</remarks>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
			' string return False here.
			If strParam = "" Then
				Return False
			End If
			' CBool accepts "True"/"False" in any letter case and numeric text, where "0" gives
			' False and any other number gives True. Any other text throws InvalidCastException.
			Return CBool(strParam)
		End Function

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList">UnityV66 Collection</param>
        ''' <returns>UnityV63 Collection</returns>
        ''' <remarks>
        ''' UnityV66 -> UnityV63
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this applies no send-mode filter. Every source entry is
            ' converted, so the output has the same count and order as the input.
            Dim retList As New DataObjectV63.Device.Address.CAbbrCollection
            For Each item As DataObjectV66.Device.Address.CAbbr In sourceList

                retList.Add(Convert(item))

            Next
            Return retList
        End Function

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">UnityV66</param>
        ''' <returns>UnityV63</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

            Dim ret As New DataObjectV63.Device.Address.CAbbr
            ' Defaults are applied first, so any member the reflection transfer does not set keeps
            ' its V63 default.
            ret.SetDefault(True)
            ' CTransferByReflection.Transfer receives the new object as Object and fills it from
            ' the V66 source.
            CTransferByReflection.Transfer(source, CObj(ret))
            ' Assigned after the transfer, so the mapped flag replaces whatever the transfer
            ' copied into EditFlag.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function


	End Class

	''' <summary>
	''' Converts group entries field by field. Unlike CAbbr, it has no send-mode filter or in-place
	''' overwrite path.
	''' </summary>
	Public Class CGroupAbbr
        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList">UnityV66 Collection</param>
        ''' <returns>UnityV63 Collection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CGroupAbbrCollection) As DataObjectV63.Device.Address.CGroupAbbrCollection
            Dim retList As New DataObjectV63.Device.Address.CGroupAbbrCollection
            ' Converts every group in order, so the result has the same count as sourceList.
            For Each item As DataObjectV66.Device.Address.CGroupAbbr In sourceList

                retList.Add(Convert(item))

            Next
            Return retList
        End Function

        ''' <summary>
        ''' Convert from UnityV66 to UnityV63
        ''' </summary>
        ''' <param name="source">Source(UnityV66)</param>
        ''' <returns>Dest(Unuty63)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CGroupAbbr) As DataObjectV63.Device.Address.CGroupAbbr

            Dim ret As New DataObjectV63.Device.Address.CGroupAbbr
            ' SetDefault(True) runs before the copies, so members not assigned below keep their
            ' V63 defaults.
            ret.SetDefault(True)
            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup
            ' A new list is created and each number is added to it, so the V63 group does not hold
            ' the V66 list object itself.
            ret.AbbrNoList = New DataObjectV63.Device.Address.Parameter.CAbbrNoList
            Dim destAbbrInfoAbbrNoList As String
            For Each destAbbrInfoAbbrNoList In source.AbbrNoList
                ret.AbbrNoList.Add(destAbbrInfoAbbrNoList)
            Next destAbbrInfoAbbrNoList


            ret.Model = source.Model
            ' All three licence values are copied from the source here. CAbbr.ConvertItem instead
            ' fixes UseReferLicence and ReferGroupNo.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' Set last, using the same GetEditFlag mapping as the other conversions.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function
	End Class
	''' <summary>
	''' Converts program keys using the same reflection path as CAbbr.Convert, with no
	''' field-by-field code.
	''' </summary>
	Public Class CProgramKey

		'Conversion to CProgramKeyCollection(UnityV66 -> UnityV63)
		''' <summary>
		''' Conversion to CProgramKeyCollection(UnityV66 -> UnityV63)
		''' </summary>
		''' <param name="sourceList">Source List(UnityV66)</param>
        ''' <returns>Destination List(UnityV63)</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CProgramKeyCollection) As DataObjectV63.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV63.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV66.Device.Address.CProgramKey In sourceList
                ' Every key is converted, with no filtering, so count and order follow sourceList.
                destList.Add(Convert(source))
            Next
            Return destList
		End Function

		''' <summary>
		''' Conversion to CProgramKey(UnityV66 -> UnityV63)
		''' </summary>
        ''' <param name="source">CProgramKey(UnityV66)</param>
        ''' <returns>CProgramKey(UnityV63)</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CProgramKey) As DataObjectV63.Device.Address.CProgramKey
            Dim ret As New DataObjectV63.Device.Address.CProgramKey
            ret.SetDefault(True)
            ' Defaults from SetDefault(True) remain for any member the transfer leaves unset.
            ' EditFlag is then overwritten with the mapped value.
            CTransferByReflection.Transfer(source, CObj(ret))
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

	End Class
#Region "class documents"
#End Region
End Namespace
