' Converts V62 CAbbr address records into their V66 form, either as a new collection or by writing
' into an existing V66 collection. CreateCollection and MoveCollection both pass each source item
' through IsEnableSendMode and then ConvertItem. ConvertItem copies fields by hand and maps the
' edit flag with GetEditFlag. MoveCollection reuses V66 slots that are already marked Modified or
' Deleted, fills them in source order and keeps each slot's own AbbrNo. Convert is a separate path
' that keeps every item, starting from SetDefault values and copying by reflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V62toV66.Address
	Public Class CAbbr

		''' <summary>
		''' Builds a new V66 collection with one converted item for each V62 item that passes
		''' IsEnableSendMode, in source order. Rejected items are dropped, so the result can be
		''' shorter than the source, and an empty source gives an empty collection. Passing Nothing
		''' to ConvertItem makes it allocate each new item.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim convertedList As New DataObjectV66.Device.Address.CAbbrCollection
			For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
				If (IsEnableSendMode(source) = True) Then
					convertedList.Add(ConvertItem(source, Nothing))
				End If
			Next
			Return convertedList
		End Function
        ''' <summary>
        ''' 更新後コレクションの更新・削除レコードを変換元データで上書きする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">更新後コレクション</param>
        ''' <param name="intStartIndex">検索開始位置</param>
        ''' <returns>上書きした件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            '' 戻り値
            Dim retCount As Integer = 0
            ' index counts the collected slots and is also the next free position in
            ' updatedRecord. After the scan it equals the number of reusable slots.
            Dim index As Integer = 0
            ' Stays Nothing when no slot qualifies. The second phase is guarded by index > 0, so
            ' it is never read in that case.
            Dim updatedRecord As Integer() = Nothing

            'Check record for each Length in the source address, Those are update/delete record
            With destList
                ' A start index past the end, including any index on an empty destList, collects
                ' nothing, and the method then returns 0.
                If (intStartIndex <= .Count - 1) Then
                    For i As Integer = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one for each match and keeps earlier entries.
                                ' Example: with five items, start index 1, and items 2 and 4
                                ' Modified or Deleted, updatedRecord becomes {2, 4} and index
                                ' becomes 2.
                                ReDim Preserve updatedRecord(index)
                                updatedRecord(index) = i
                                index = index + 1
                            Case Else
                        End Select
                    Next
                End If
                '' only update the update/delete record
                '' only updates the record that addressmode is not 12(hfax), 4(group ifax)
                If (index > 0) Then
                    ' Source items are consumed in order. Only Appended, Registered or Modified
                    ' items with an enabled send mode use up a slot; any other item is skipped
                    ' without advancing retCount.
                    For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Slots left over keep their old content. Once every slot is
                                ' filled, the remaining items are not moved.
                                If (IsEnableSendMode(source) = True) Then
                                    ' In the example with two slots, a third eligible source item
                                    ' reaches this check and ends the loop, so the method returns
                                    ' 2.
                                    If retCount >= index Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source value, so the
                                    ' slot's own number is saved here and restored right after the
                                    ' call. The slot keeps its number but takes on the source
                                    ' content.
                                    Dim strAbbrNo As String = .Item(updatedRecord(retCount)).AbbrNo
                                    ' The slot already holds an object, so ConvertItem fills it
                                    ' instead of allocating a new one. Its EditFlag is replaced by
                                    ' the mapped source flag.
                                    ConvertItem(source, .Item(updatedRecord(retCount)))
                                    .Item(updatedRecord(retCount)).AbbrNo = strAbbrNo
                                    retCount = retCount + 1
                                End If
                            Case Else
                        End Select
                    Next
                End If
            End With

            ' Equals the number of eligible source items written, which is never more than the
            ' number of collected slots.
            Return retCount
        End Function

        ''' <summary>
        ''' 4,11,12は送信グループに表示されないままで申し送りしないと矛盾が発生する為コンバート対象外とする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV62.Device.Address.CAbbr) As Boolean
            ' Only the send mode decides the result. The modes listed in the first Case give
            ' False, and every other value gives True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV62.Device.Common.CEnumDefine.SendModeType.Fax, _
                    DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '' SendMode is 4 , 11 , 12 return false
                    Return False
                Case Else
            End Select

            Return True
        End Function

		''' <summary>
		''' 単一項目変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            ' A Nothing dest, as passed by CreateCollection, gets a new item. Because dest is
            ' ByRef, the caller's variable then refers to the same object that is returned.
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If

            ' SendConfiguration, FaxConfiguration and their sub-objects are written into as they
            ' already exist on dest. Only ReferLicence is replaced with a new object.
            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt rather than copied: UseReferLicence is set to "Level"
                ' and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source. Any
                ' V62 group setting is therefore not carried over.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, separate from the
                        ' record-level AbbrNo. MoveCollection restores only the record-level one
                        ' after this copy.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The SmimeSetting fields are copied one by one into the existing dest
                        ' object, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                ' * Set missing information. 2011/04/13 Start ***
                With .FaxConfiguration
                    ' Fax settings are copied field by field. Anything not named here keeps the
                    ' value dest already had, which under MoveCollection means the previous
                    ' content of the reused slot.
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V62 resolution flags are strings and the V66 ones are
                                ' Booleans, so each flag goes through ChengeBoolean. An empty
                                ' string becomes False.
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
                ' * Set missing information. 2011/04/13 End ***

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object now held in dest, so CreateCollection can add it directly.
            Return dest
        End Function

        ''' <summary>
        ''' Returns False for an empty string, and a Nothing string compares equal to "" in VB, so
        ''' it also gives False. Any other text goes to CType, which accepts True or False in any
        ''' letter case and throws InvalidCastException for text it cannot read as a Boolean.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function

#Region "Method"
        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換前コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this keeps every item with no send-mode filter and converts
            ' through reflection rather than through ConvertItem.
            Dim convertedList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
                convertedList.Add(Convert(source))

            Next

            Return convertedList
        End Function

		''' <summary>
		''' 単一項目変換
		''' </summary>
		''' <param name="source">変換前データ</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
			Dim dest As New DataObjectV66.Device.Address.CAbbr
			' dest starts from SetDefault(True) values before the transfer, so any property the
			' transfer leaves alone keeps its default.
			dest.SetDefault(True)
			Dim objDest As Object = dest
			CTransferByReflection.Transfer(source, objDest)

			' EditFlag is set after the transfer, so the final value is always the GetEditFlag
			' mapping of the source flag, whatever the transfer wrote.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
#End Region
	End Class
End Namespace
