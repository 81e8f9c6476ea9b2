' Converts address-book abbreviation entries from the V40 device data objects into V63 objects,
' either as a new collection or by overwriting entries already in a V63 collection.
' CreateCollection and MoveCollection both filter source entries through IsEnableSendMode and hand
' each survivor to ConvertItem, which copies the entry field by field. The unaliased import makes
' bare EEditFlag and SendModeType mean the V40 enums, while the Mode alias reaches the V63 enums,
' so the two edit-flag checks in MoveCollection test different enum types.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports Mode = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace V40toV63.Address
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' Create destination collection from source collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection

            ' The result is always a new collection, so an empty source, or one whose entries are
            ' all filtered out, yields an empty collection rather than Nothing.
            Dim destList As New DataObjectV63.Device.Address.CAbbrCollection

            ' Entries are converted in source order, so the destination keeps their relative order
            ' but may be shorter than the source.
            For Each source As DataObjectV40.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped here and never reach
                ' ConvertItem.
                If IsEnableSendMode(source) = True Then
                    ' With no dest argument, ConvertItem builds a fresh V63 object for each entry.
                    destList.Add(ConvertItem(source))
                End If
            Next

            Return destList

        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Move a collection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' i walks the destination, and j counts how many recorded slots have been filled; j is
            ' also the return value.
            Dim i As Integer
            Dim j As Integer = 0
            ' iIndexes starts as Nothing and grows by one element per match through ReDim
            ' Preserve, so it exists only when at least one slot is found.
            Dim iIndexes() As Integer = Nothing

            ' intAddCnt is both the number of matched destination slots and the next free position
            ' in iIndexes.
            Dim intAddCnt As Integer = 0

            ' With a start index past the last index, nothing is scanned and the method
            ' returns 0. For example, with 5 entries and a start index of 5, the check fails.
            If intStartIndex <= destList.Count - 1 Then

                ' Only entries from intStartIndex onward are candidates, which lets a caller leave
                ' earlier destination entries untouched.
                For i = intStartIndex To destList.Count - 1
                    ' destList(i).EditFlag is a V63 value, which is why the cases below use the
                    ' Mode alias.
                    Select Case destList(i).EditFlag
                        ' For example, with six destination entries, a start index of 2, and
                        ' entries 3 and 5 flagged Appended or Modified, iIndexes becomes {3, 5}
                        ' and intAddCnt becomes 2.
                        Case Mode.EEditFlag.Appended, Mode.EEditFlag.Modified
                            ReDim Preserve iIndexes(intAddCnt)
                            iIndexes(intAddCnt) = i
                            intAddCnt += 1
                    End Select

                Next

                ' Without this guard, iIndexes would still be Nothing and the source loop would
                ' have no slots to write into.
                If intAddCnt > 0 Then

                    ' Source entries are paired with the recorded slots purely by order: the j-th
                    ' qualifying source entry overwrites the destination entry at iIndexes(j).
                    For Each source As DataObjectV40.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' These are V40 edit flags, and unlike the destination scan, Deleted
                            ' entries also count here, so a deleted source entry can take up a
                            ' recorded slot.
                            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                                ' The send-mode filter runs before the capacity check, so entries
                                ' it rejects never use up a slot.
                                If IsEnableSendMode(source) = True Then
                                    ' Once every recorded slot is filled, the loop stops;
                                    ' continuing the example, if four source entries qualify, only
                                    ' the first two are written.
                                    If j >= intAddCnt Then Exit For
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem overwrites its fields instead of creating a new
                                    ' entry.
                                    ConvertItem(source, destList(iIndexes(j)))
                                    j += 1
                                End If
                        End Select

                    Next

                End If

            End If

            ' The count returned is the number of slots actually overwritten, which can be smaller
            ' than intAddCnt when too few source entries qualify.
            Return j

        End Function
#End Region

#Region "isEnableSendMode"
        ''' <summary>
        ''' Decides whether a V40 entry is carried over: entries whose WhatIsMySendMode is
        ''' NotRegistered give False, and every other value falls through to True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case SendModeType.NotRegistered
                    Return False
                Case SendModeType.NotRegistered
                    Return False
                Case SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Convert from source to dest
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, Optional ByRef dest As DataObjectV63.Device.Address.CAbbr = Nothing) As DataObjectV63.Device.Address.CAbbr

            ' When the caller passes no dest, a new V63 object is created; because dest is ByRef,
            ' the caller's variable also receives it, and the same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.Address.CAbbr
            End If

            ' Every assignment below writes into dest, so calling this on an existing object
            ' replaces the listed fields and leaves any others as they were.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the only sub-object replaced with a new instance, so any
                ' reference-licence values already on dest are discarded. Only ReferPossibleLevel
                ' comes from the source; UseReferLicence and ReferGroupNo are fixed values.
                .ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and the nested objects under it are not
                ' created here; the code writes into the instances dest already holds.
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

                    ' Every address variant (email, FTP, SMB, box, fax, IFAX, SIP fax, IP-address
                    ' fax, WebDAV) is copied whatever SendMode says, so the unused variants carry
                    ' over as well.
                    With .AddressInfo

                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' FTP, SMB and WebDAV credentials are copied exactly as they are, with
                            ' no conversion between the versions.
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

                        ' These AbbrNo and GroupAbbrNo fields belong to AddressInfo and are
                        ' separate from the top-level AbbrNo set at the start.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting is copied member by member into dest's existing
                        ' SmimeSetting object, not by reassigning the object reference.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' The fax configuration follows the same pattern: a field-by-field copy into the
                ' sub-objects dest already holds.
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

                            ' Hour and Minute are copied as separate values with no range check or
                            ' conversion.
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
                            ' The IFAX capability and resolution values pass through
                            ' Common.CCommon.ChengeBoolean before assignment, while the paper
                            ' width and compression flags below are copied directly.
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

                ' The edit flag is mapped to the V63 enum through Common.CCommon.GetEditFlag
                ' rather than copied directly, because the two versions use different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returning dest supports both uses of this method: CreateCollection adds the returned
            ' object, and MoveCollection relies on the in-place update of the object it passes in.
            Return dest

        End Function
#End Region

    End Class

End Namespace
