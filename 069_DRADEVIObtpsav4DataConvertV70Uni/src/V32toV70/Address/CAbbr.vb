' Converts V32 address-book abbreviation entries into V70 entries. It can either build a fresh V70
' collection or overwrite chosen slots of an existing one during a merge. Both collection paths
' run each source entry through IsEnableSendMode, so entries whose send mode is unregistered or
' IFAX never reach V70. Each kept entry then goes to ConvertItem, which copies the nested settings
' field by field into a new or supplied V70 object. CreateCollection always builds new items.
' MoveCollection instead reuses V70 slots flagged as appended or modified and fills them in source
' order.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter

Namespace V32toV70.Address
    Public Class CAbbr
        ''' <summary>
        ''' Get V32 collection and convert it to V70 collection
        ''' </summary>
        ''' <param name="sourceList">Pointer to V32 collection</param>
        ''' <returns>Pointer to return V70 collection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            ' The result keeps source order. An empty source, or one with no eligible entries,
            ' gives an empty collection rather than Nothing.
            Dim destList As New DataObjectV70.Device.Address.CAbbrCollection
            For Each item As DataObjectV32.Device.Address.CAbbr In sourceList
                ' Unlike MoveCollection, no EditFlag filter applies here, so every entry with an
                ' enabled send mode is converted. Passing Nothing as the destination makes
                ' ConvertItem create a fresh V70 object each time.
                If IsEnableSendMode(item) = True Then destList.Add(ConvertItem(item, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Get V32 collection and move its data existed in V70,
        ''' this function is used for Merge secure function
        ''' </summary>
        ''' <param name="sourceList">Pointer to source V32 collection</param>
        ''' <param name="destList">Pointer to detination V70 collection</param>
        ''' <param name="intStartIndex">Index of first position is not merged in V70</param>
        ''' <returns>Number of moved items</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DataObjectV70.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the destination indices that may be overwritten. It stays Nothing until a slot
            ' qualifies, which is why the second pass runs only when intMoveIndexCount is above
            ' zero.
            Dim intMoveIndex() As Integer = Nothing
            Dim intMoveIndexCount As Integer = 0
            Dim intMovedItemNumber As Integer = 0
            ' Slots are scanned only when intStartIndex is below Count. With 5 items, a start
            ' of 4 scans slot 4, while a start of 5 or more scans nothing and returns 0.
            If intStartIndex < destList.Count Then
                For intIndex As Integer = intStartIndex To destList.Count - 1
                    ' First pass: record every slot from intStartIndex on whose V70 EditFlag is
                    ' Appended or Modified, leaving slots with any other flag untouched. Example:
                    ' with 6 slots, a start of 2 and flags Appended, other, Modified, Appended at
                    ' slots 2 to 5, the list becomes 2, 4, 5.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match, and earlier indices are
                            ' preserved.
                            ReDim Preserve intMoveIndex(intMoveIndexCount)
                            intMoveIndex(intMoveIndexCount) = intIndex
                            intMoveIndexCount += 1
                        Case Else
                    End Select
                Next
                If intMoveIndexCount > 0 Then
                    ' Second pass: a source entry qualifies only when its V32 EditFlag is
                    ' NotRegistered, Registered or Modified and its send mode is enabled. Any
                    ' other entry is skipped and uses up no slot.
                    For Each item As DataObjectV32.Device.Address.CAbbr In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(item) = True Then
                                    ' Each eligible item overwrites the next target slot in order,
                                    ' including its EditFlag. Eligible items beyond the collected
                                    ' slots are not moved.
                                    If intMovedItemNumber >= intMoveIndexCount Then Exit For
                                    ' Continuing the example, four qualifying entries fill slots
                                    ' 2, 4 and 5 in turn, and the fourth one leaves the loop, so 3
                                    ' is returned. ConvertItem writes into the existing slot
                                    ' object, so fields it does not set keep their old values.
                                    ConvertItem(item, destList(intMoveIndex(intMovedItemNumber)))
                                    intMovedItemNumber += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' The count is never larger than the number of collected slots. It is 0 when the start
            ' is past the end, when no slot qualifies, or when no source entry qualifies.
            Return intMovedItemNumber
        End Function

        ''' <summary>
        ''' Check whether sendmode of this abbreviation is enable
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <returns>Return true if sendmode is enable. Otherwise return false</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Send mode values NotRegistered and IFAX give False, and every other value gives
            ' True. Both collection methods rely on this to drop such entries before conversion.
            Select Case source.WhatIsMySendMode
                Case DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV32.Device.Common.CEnumDefine.SendModeType.IFAX, DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert V32 obect to V70 object
        ''' </summary>
        ''' <param name="source">Pointer to V32 object</param>
        ''' <param name="dest">Pointer to V70 object</param>
        ''' <returns>Pointer to V70 object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As DataObjectV70.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            ' A Nothing dest gets a new object, which through ByRef also replaces the caller's
            ' variable. Otherwise the supplied object is filled in place and returned.
            If dest Is Nothing Then dest = New DataObjectV70.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object rather than filled, so any
                ' earlier value on dest is discarded. Only the possible level comes from the
                ' source; the mode is fixed to "Level" and the group number to "0".
                .ReferLicence = New DataObjectV70.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here the nested send settings are written into the sub-objects dest already
                ' holds rather than replaced. Those sub-objects must therefore be set on dest
                ' before the call.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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

                        ' SmimeData is assigned straight from the source value, unlike
                        ' SmimeSetting above, which is copied member by member.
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

                            ' These V32 capability values go through Common.CCommon.ChengeBoolean
                            ' to fill the Is-prefixed V70 members. The paper and compression
                            ' values below are assigned directly.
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
                    End With
                End With
                ' The edit flag is set last and is mapped from the V32 value through
                ' Common.CCommon.GetEditFlag rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
    End Class
End Namespace
