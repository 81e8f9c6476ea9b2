' Converts abbreviated-address entries from the V511s data objects into their V50 counterparts.
' CreateCollection builds a new list from entries that pass IsEnableSendMode. MoveCollection does
' not add entries; it overwrites existing destination entries flagged Appended or Modified. Both
' hand each entry to ConvertItem, which copies fields one by one and fixes a few values. Convert
' takes another path: SetDefault values, then a reflection-based transfer, applied to every entry
' with no send-mode filter. Every path ends by mapping EditFlag through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine

Namespace V511stoV50.Address
''' <summary>
''' GBL : G2000
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Builds a fresh V50 list of only the entries that pass IsEnableSendMode, in source order; an
    ''' empty source, or one where no entry passes, gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                ' Passing Nothing as dest makes ConvertItem create a new V50 object for each
                ' entry.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses slots already in destList rather than appending. Positions from intStartIndex onward
    ''' whose EditFlag is Appended or Modified are overwritten in order by converted source entries,
    ''' and the return value is how many were written. Example: destList flags [other, Appended,
    ''' other, Modified, Appended] with intStartIndex 1 give slots 1, 3 and 4. Four qualifying
    ''' source entries fill those three slots, the fourth is dropped, and the method returns 3.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the destList positions of the writable slots in ascending order; it stays Nothing
        ' until the first slot is found.
        Dim indexArray() As Integer = Nothing
        ' count is the number of writable slots found; j is the next slot to fill and ends as the
        ' number written.
        Dim count As Integer = 0
        Dim j As Integer = 0

        With destList
            ' Returns 0 without writing anything when intStartIndex is at or past Count.
            If intStartIndex >= .Count Then
                Return 0
            End If

            For i = intStartIndex To .Count - 1
                ' Only Appended and Modified items become slots; every other flag is skipped by
                ' Continue For.
                Select Case .Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' The array grows by one element per slot found, keeping the indices already
                ' stored.
                ReDim Preserve indexArray(count)
                indexArray(count) = i
                count += 1
            Next

            ' With no writable slot the source list is not read at all.
            If count <= 0 Then
                Return 0
            End If

            ' Each sendable source entry flagged Add, None or Update takes the next slot, while
            ' any slot is left. Entries with other flags are passed over and use no slot.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
                Select Case source.EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified

                        ' The j < count check stops writing once every slot is used, so extra
                        ' source entries are ignored rather than appended.
                        If IsEnableSendMode(source) AndAlso j < count Then
                            ' The existing destination object is passed in, so ConvertItem fills
                            ' it in place instead of creating a new one.
                            ConvertItem(source, .Item(indexArray(j)))
                            j += 1
                        End If
                    Case Else
                        '未知
                End Select
            Next
        End With

        ' j is below count when the source runs out of qualifying entries; the unused slots keep
        ' their earlier contents.
        Return j
    End Function

    ''' <summary>
    ''' Returns False when the entry's WhatIsMySendMode is SendModeType.None and True for any other
    ''' value; CreateCollection and MoveCollection use it to leave out entries with no send mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case SendModeType.None, SendModeType.None, SendModeType.None
                Return False
            Case Else
                Return True
        End Select
    End Function


    ''' <summary>
    ''' Copies one V511s entry field by field into dest, creating dest when it is Nothing. Because
    ''' dest is ByRef, a caller that passed Nothing gets the new object back in its variable. The
    ''' same object is also returned, so CreateCollection can add the result directly.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced by a new object, so whatever the destination held before is
            ' discarded. Only ReferPossibleLevel comes from the source; UseReferLicence is fixed
            ' to "Level" and ReferGroupNo to "0".
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Send settings are copied into the sub-objects dest already holds. Every mode block
            ' (e-mail, FTP, SMB, box, fax, IP fax, SIP fax, IP-address fax, WebDAV) is copied
            ' regardless of which SendMode is chosen.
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '20100830
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    ' S/MIME certificate details are copied field by field; CertSize is taken from
                    ' the source rather than worked out from CertData.
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With


            End With

            ' Fax settings follow the same nested copy pattern as the send settings, with one
            ' adjustment below.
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

                    ' ECM off and V.34 modem off are never both left set in the result. When the
                    ' source has both True, IsV34ModemOFF is cleared, so source values (True,
                    ' True) become IsEcmOFF True, IsV34ModemOFF False. The test reads the dest
                    ' values just copied, so the two assignments above must run first.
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
                            ' The source holds resolution flags as strings. ChengeBoolean converts
                            ' each one, so an empty value becomes False instead of reaching CBool.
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

            ' EditFlag is set last, mapped from the V511s flag through Common.CCommon.GetEditFlag
            ' because the two versions use different enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Turns a string flag into a Boolean. "" gives False, and because VB compares Nothing as equal
    ''' to "", Nothing gives False too. Any other value goes through CBool: "True", "False" and
    ''' numeric text convert, with "0" giving False, and any other text throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If

        Return CBool(strParam)

    End Function

    ''' <summary>
    ''' Converts every entry through the reflection-based Convert with no send-mode filter, unlike
    ''' CreateCollection; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Builds a new V50 entry through SetDefault and a reflection transfer instead of ConvertItem,
    ''' so ConvertItem's fixed ReferLicence values and its ECM/V.34 rule do not apply here.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) _
                                As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
        dest.SetDefault(True)
        ' Runs after SetDefault, so any value the transfer writes replaces the default, and fields
        ' it does not write keep their defaults.
        CTransferByReflection.Transfer(source, CObj(dest))

        ' Assigned after the transfer, so the mapped flag is the one kept whatever the transfer
        ' did with EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
