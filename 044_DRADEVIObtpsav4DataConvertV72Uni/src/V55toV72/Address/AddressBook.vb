' Converts address-book data from the V55 device data objects into their V72 counterparts:
' abbreviated addresses, group addresses and program keys. Each class has a per-item Convert and a
' list Convert that calls it item by item, and each one sets the edit flag last through
' Common.CCommon.GetEditFlag. Abbreviated addresses have two routes. CreateCollection and
' MoveCollection copy fields one by one through ConvertItem and skip entries whose send mode is
' NotRegistered. Convert copies every item with CTransferByReflection on top of SetDefault values.
' MoveCollection writes into slots that already exist in a V72 list instead of adding new entries.
Option Explicit On
Option Strict On
Option Compare Binary

Imports V55Address = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports V72Address = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports V55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports V72Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V55toV72.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V72 list from only the source items that pass IsEnableSendMode, in source
        ''' order, each converted through ConvertItem into a fresh object; an empty source gives an
        ''' empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V55Address.CAbbrCollection) As V72Address.CAbbrCollection

            Dim result As New V72Address.CAbbrCollection

            For Each item As V55Address.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    result.Add(ConvertItem(item, Nothing))
                End If
            Next item

            Return result

        End Function

        ''' <summary>
        ''' Reuses the Deleted or Registered entries of destList, from intStartIndex onward, as
        ''' slots for source items flagged Registered, Deleted or Modified that can be sent. It
        ''' returns how many slots were filled. Example: destList has 5 entries, intStartIndex is 2
        ''' and entries 2 and 4 are Deleted. With three qualifying source items, the first two go
        ''' into entries 2 and 4 and the third is dropped, so the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V55Address.CAbbrCollection, _
                                              ByRef destList As V72Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim arrListIndex() As Integer
            Dim intListCount As Integer = 0
            Dim intValidCount As Integer = 0
            Dim intCount As Integer = 0

            With destList
                ' A start index at or past the end of destList leaves destList untouched and
                ' returns 0.
                If (intStartIndex < destList.Count) Then
                    For intCount = intStartIndex To destList.Count - 1
                        Select Case destList(intCount).EditFlag
                            Case V72Common.CEnumDefine.EEditFlag.Deleted, _
                                 V72Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one for each free slot found; it stays
                                ' unallocated when none is found, which is why it is only read
                                ' after the count check below.
                                ReDim Preserve arrListIndex(intListCount)
                                arrListIndex(intListCount) = intCount
                                intListCount += 1
                        End Select
                    Next

                    If intListCount > 0 Then
                        ' The source flags accepted here are a different set from the destination
                        ' flags that mark a slot as reusable.
                        For Each item As V55Address.CAbbr In sourceList
                            Select Case item.EditFlag
                                Case V55Common.CEnumDefine.EEditFlag.Registered, _
                                     V55Common.CEnumDefine.EEditFlag.Deleted, _
                                     V55Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(item) Then
                                        ' Once every free slot is used, the remaining qualifying
                                        ' source items are not converted; the caller can compare
                                        ' the return value with its own count.
                                        If intValidCount >= intListCount Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source number, so
                                        ' the slot's own number is saved here and put back
                                        ' afterwards; the slot keeps its position number and takes
                                        ' the rest of its data from the source.
                                        Dim strAbbrNo As String = .Item(arrListIndex(intValidCount)).AbbrNo
                                        ' Passing the existing entry makes ConvertItem fill it in
                                        ' place rather than create a new object.
                                        ConvertItem(item, .Item(arrListIndex(intValidCount)))
                                        .Item(arrListIndex(intValidCount)).AbbrNo = strAbbrNo
                                        intValidCount += 1
                                    End If

                            End Select
                        Next
                    End If
                End If
            End With

            Return intValidCount

        End Function

        ''' <summary>
        ''' Returns False only when the item's send mode is NotRegistered, and True for every other
        ''' mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V55Address.CAbbr) As Boolean
            Dim result As Boolean
            Select Case source.WhatIsMySendMode()
                Case V55Common.CEnumDefine.SendModeType.NotRegistered,
                     V55Common.CEnumDefine.SendModeType.NotRegistered,
                     V55Common.CEnumDefine.SendModeType.NotRegistered
                    result = False
                Case Else
                    result = True
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Copies the V55 abbreviated address field by field into dest and returns it. A Nothing
        ''' dest gets a new object, and because dest is ByRef the caller's variable then points to
        ''' it. Nested settings objects on dest are written into, not created, so an existing dest
        ''' must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V55Address.CAbbr, ByRef dest As V72Address.CAbbr) As V72Address.CAbbr

            If dest Is Nothing Then
                dest = New V72Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The refer licence is always replaced: only the possible level comes from the
                ' source, while the use mode is fixed to "Level" and the group number to "0",
                ' whatever the source had.
                .ReferLicence = New V72Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                        ' Each destination mode block (FTP, SMB, box, fax, IP fax, WebDAV) gets
                        ' its fields copied whatever send mode is chosen, so values for modes that
                        ' are not in use carry over as well.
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

                        ' The S/MIME setting fields and the raw S/MIME data are copied separately,
                        ' so both sides end up with the same values.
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' In V55 the resolution capabilities are strings; ChengeBoolean
                                ' turns each into the V72 boolean flag.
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

                ' Add Edit Flag Convert
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string, or Nothing, which VB compares equal to "", gives False. Any other text
        ''' goes through CBool, so "True", "False" and numeric text such as "0" or "1" convert,
        ''' while other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every item, including those with a NotRegistered send mode, unlike
        ''' CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V55Address.CAbbrCollection) As V72Address.CAbbrCollection

            Dim result As New V72Address.CAbbrCollection

            For Each item As V55Address.CAbbr In sourceList
                result.Add(Convert(item))
            Next

            Return result

        End Function

        ''' <summary>
        ''' Converts through reflection instead of the hand-written mapping in ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V55Address.CAbbr) As V72Address.CAbbr

            Dim dest As New V72Address.CAbbr
            ' Defaults are applied before the transfer, so any V72 member the transfer does not
            ' write keeps its default value.
            dest.SetDefault(True)
            ' The edit flag is set after the transfer so the mapped value replaces whatever the
            ' transfer put there.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Add Edit Flag Convert
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V55Address.CGroupAbbrCollection) As V72Address.CGroupAbbrCollection

            Dim result As New V72Address.CGroupAbbrCollection

            For Each item As V55Address.CGroupAbbr In sourceList
                result.Add(Convert(item))
            Next

            Return result

        End Function

        ''' <summary>
        ''' Copies a V55 group address onto a defaulted V72 one field by field. Unlike
        ''' CAbbr.ConvertItem, the refer licence here is copied exactly as the source has it.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V55Address.CGroupAbbr) As V72Address.CGroupAbbr

            Dim dest As New V72Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The default member list is replaced by a new one, so the result holds only the
            ' source numbers, in source order, with any duplicates kept.
            dest.AbbrNoList = New V72Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' Add Edit Flag Convert
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As V55Address.CProgramKeyCollection) As V72Address.CProgramKeyCollection

            Dim result As New V72Address.CProgramKeyCollection

            For Each item As V55Address.CProgramKey In sourceList
                result.Add(Convert(item))
            Next

            Return result

        End Function

        ''' <summary>
        ''' Program keys go through the same reflection-based route as CAbbr.Convert: defaults
        ''' first, then the transfer, then the mapped edit flag.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V55Address.CProgramKey) As V72Address.CProgramKey

            Dim dest As New V72Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Add Edit Flag Convert
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
