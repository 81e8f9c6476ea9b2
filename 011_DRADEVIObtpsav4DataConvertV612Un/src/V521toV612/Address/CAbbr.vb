' Converts V521 CAbbr address entries into V612 CAbbr objects, either as new collections or by
' writing into existing slots of a V612 collection. CreateCollection and MoveCollection both
' filter source entries through IsEnableSendMode and fill each target through ConvertItem, which
' copies the data member by member and maps the edit flag last. MoveCollection reuses only
' destination entries already marked Appended or Modified, and pairs them in order with source
' entries that are Registered or Deleted. The two Convert overloads take a separate route: they
' start from a V612 object reset with SetDefault(True) and pass it to
' CTransferByReflection.Transfer. They convert every entry, with no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter

Namespace V521toV612.Address
    ''' <summary>
    ''' All members are Shared and the class keeps no fields, so each result depends only on the
    ''' arguments and calls can be made in any order.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V612 collection holding a converted entry for each source entry that
        ''' IsEnableSendMode accepts, kept in source order. Rejected entries are simply left out,
        ''' and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim rtnValue As New DataObjectV612.Device.Address.CAbbrCollection

            For Each abbr As DataObjectV521.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(abbr) Then
                    ' Passing Nothing as dest makes ConvertItem create a new V612 object for this
                    ' entry, which is then added.
                    rtnValue.Add(ConvertItem(abbr, Nothing))
                End If
            Next

            ' The collection is returned even when no entry passed the filter.
            Return rtnValue
        End Function

        ''' <summary>
        ''' Overwrites in place the destination entries, from intStartIndex onward, whose EditFlag
        ''' is Appended or Modified. They are fed, in order, with source entries that are Registered
        ''' or Deleted and pass IsEnableSendMode, and the method returns how many slots were
        ''' written. Example: destList has 5 entries with slots 2 and 4 Modified, intStartIndex is
        ''' 1, and there are three qualifying source entries. Slot 2 gets the first, slot 4 the
        ''' second, the third is dropped, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim ind As Integer
            ' token collects the destination indices eligible for overwrite, in ascending order.
            ' It stays Nothing when none match, and the count > 0 check keeps it from being read
            ' in that case.
            Dim token() As Integer = Nothing
            ' count is the number of eligible destination slots found so far; after the scan it is
            ' the length of token.
            Dim count As Integer = 0
            ' iIndex is the next token position to fill and, at the end, the number of destination
            ' entries rewritten.
            Dim iIndex As Integer = 0

            ' The scan runs only when intStartIndex is at most destList.Count - 1. Otherwise
            ' nothing is touched and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                ' Indices run only up to destList.Count - 1, so every index stored in token is a
                ' valid position when the second loop reads it.
                For ind = intStartIndex To destList.Count - 1
                    ' Only entries flagged Appended or Modified are candidates. The comparison
                    ' uses the V612 enum because destList holds V612 objects.
                    If destList.Item(ind).EditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                       destList.Item(ind).EditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' ReDim Preserve grows token by one element per match and keeps the
                        ' indices already stored, so token(count) is always the newly added last
                        ' element.
                        ReDim Preserve token(count)
                        token(count) = ind
                        count += 1
                    End If
                Next
                ' When no destination slot qualifies, the source list is not walked at all and 0
                ' is returned.
                If count > 0 Then
                    ' Source entries are visited in collection order, so the first qualifying
                    ' source entry goes to the lowest eligible destination index.
                    For Each abbr As DataObjectV521.Device.Address.CAbbr In sourceList
                        ' Source entries are checked against the V521 enum. Entries with a flag
                        ' other than Registered or Deleted are passed over without using up a
                        ' destination slot.
                        If abbr.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            abbr.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            abbr.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            ' A source entry uses up a slot only if its send mode is accepted and
                            ' slots remain. Once iIndex reaches count, later source entries are
                            ' skipped rather than added, so destList never grows in this method.
                            If IsEnableSendMode(abbr) AndAlso iIndex < count Then
                                ' When the slot holds an object, ConvertItem overwrites that
                                ' object's fields instead of creating a new one. Its EditFlag
                                ' becomes whatever GetEditFlag maps from the source flag,
                                ' replacing the Appended or Modified mark that made the slot
                                ' eligible.
                                Call ConvertItem(abbr, destList.Item(token(iIndex)))
                                iIndex += 1
                            End If
                        End If
                    Next
                End If
            End If
            ' Callers get the count of rewritten slots. Any slots listed in token beyond that
            ' count are left untouched.
            Return iIndex
        End Function

        ''' <summary>
        ''' Can the send mode be compatible with V612
        ''' </summary>
        ''' <param name="source">the value which will be confirmed</param>
        ''' <returns>Can compatible then return true otherwise return false</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean
            ' unable to translate SendMode Clipboard Folder NFolder to destination 
            Select Case source.WhatIsMySendMode
                ' Only NotRegistered is rejected here. Any other WhatIsMySendMode value falls to
                ' Case Else and is treated as convertible by CreateCollection and MoveCollection.
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' False keeps the entry out of CreateCollection's result and stops it from
                    ' taking a slot in MoveCollection.
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <param name="dest">destination data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr _
                                           , ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            ' dest is ByRef, so when the caller passes Nothing, the newly created object is also
            ' written back to the caller's variable. A non-Nothing dest is reused and its fields
            ' are overwritten.
            If dest Is Nothing Then dest = New DataObjectV612.Device.Address.CAbbr
            With dest
                ' Fields are copied one by one. Nested objects such as SendConfiguration,
                ' AddressInfo and FaxConfiguration are written into but never created here, so
                ' both dest and source must already hold them or a NullReferenceException is
                ' thrown.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object, so any ReferLicence settings
                ' on a reused dest are discarded. Only ReferPossibleLevel comes from the source;
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0" for every entry.
                .ReferLicence = New CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                '***************************************************************'
                '    Convert CSendConfiguration -- Start
                '***************************************************************'
                With .SendConfiguration
                    '******************************************'
                    '    Convert SendGroup -- Start
                    '******************************************'
                    .SendGroup = source.SendConfiguration.SendGroup
                    '******************************************'
                    '    Convert SendGroup -- End
                    '******************************************'

                    '******************************************'
                    '    Convert CNotificationMode -- Start
                    '******************************************'
                    With .NotificationMode
                        ' The notification flag and its e-mail recipients are copied as they are,
                        ' with no mapping between the two versions.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '******************************************'
                        '    Convert CEmailMode -- Start
                        '******************************************'
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        '******************************************'
                        '    Convert CEmailMode -- End
                        '******************************************'
                    End With
                    '******************************************'
                    '    Convert CNotificationMode -- End
                    '******************************************'


                    '******************************************'
                    '    Convert CEmailInfo -- Start
                    '******************************************'
                    With .EmailInfo
                        ' Subject and contents are carried as their numbers, copied unchanged.
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '******************************************'
                    '    Convert CEmailInfo -- End
                    '******************************************'

                    '******************************************'
                    '    Convert TargetAddressType -- Start
                    '******************************************'
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '******************************************'
                    '    Convert TargetAddressType -- End
                    '******************************************'

                    '******************************************'
                    '    Convert CAddressInfo -- Start
                    '******************************************'
                    With .AddressInfo
                        ' SendMode and every per-mode block below are copied unconditionally,
                        ' whichever mode is selected, so the V612 entry carries the settings of
                        ' every transport the V521 entry held.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '******************************************'
                        '    Convert CEmailMode -- Start
                        '******************************************'
                        With .EmailMode
                            ' These recipients come from AddressInfo and are copied separately
                            ' from the NotificationMode recipients above; each block reads its own
                            ' source object.
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '******************************************'
                        '    Convert CEmailMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CFtpServerMode -- Start
                        '******************************************'
                        With .FtpServerMode
                            ' FTP user, password, folder, address, port and flags are copied as
                            ' stored, with no re-encoding or validation here.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        '******************************************'
                        '    Convert CFtpServerMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CSmbMode -- Start
                        '******************************************'
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '******************************************'
                        '    Convert CSmbMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CBoxMode -- Start
                        '******************************************'
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '******************************************'
                        '    Convert CBoxMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CFaxMode -- Start
                        '******************************************'
                        With .FaxMode
                            ' Fax, SIP fax and IP-address fax destinations are copied directly,
                            ' including the port number, with no reformatting.
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '******************************************'
                        '    Convert CFaxMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CIfaxMode -- Start
                        '******************************************'
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '******************************************'
                        '    Convert CIfaxMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CSipFaxMode -- Start
                        '******************************************'
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '******************************************'
                        '    Convert CSipFaxMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CIPAddressFaxMode -- Start
                        '******************************************'
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '******************************************'
                        '    Convert CIPAddressFaxMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert CWebDavMode -- Start
                        '******************************************'
                        With .WebDavMode
                            ' WebDAV members are assigned in a different order from the FTP block.
                            ' The order has no effect because each assignment is independent.
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '******************************************'
                        '    Convert CWebDavMode -- End
                        '******************************************'

                        '******************************************'
                        '    Convert AbbrNo -- Start
                        '******************************************'
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        '******************************************'
                        '    Convert AbbrNo -- End
                        '******************************************'

                        '******************************************'
                        '    Convert GroupAbbrNo -- Start
                        '******************************************'
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        '******************************************'
                        '    Convert GroupAbbrNo -- End
                        '******************************************'

                        '******************************************'
                        '    Convert SmimeSetting -- Start
                        '******************************************'
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        '******************************************'
                        '    Convert SmimeSetting -- End
                        '******************************************'

                        '******************************************'
                        '    Convert SmimeData -- Start
                        '******************************************'
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '******************************************'
                        '    Convert SmimeData -- End
                        '******************************************'


                    End With
                    '******************************************'
                    '    Convert CAddressInfo -- End
                    '******************************************'
                End With
                '***************************************************************'
                '    Convert CSendConfiguration -- End
                '***************************************************************'

                '***************************************************************'
                '    Convert CFaxConfiguration -- Start
                '***************************************************************'
                With .FaxConfiguration
                    '******************************************'
                    '    Convert NetworkFaxMode -- Start
                    '******************************************'
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '******************************************'
                    '    Convert NetworkFaxMode -- End
                    '******************************************'

                    '******************************************'
                    '    Convert CFaxCommonMode -- Start
                    '******************************************'
                    With .FaxCommonMode
                        ' FaxCommonMode, including its nested CommLine and InOutSide objects, is
                        ' filled member by member, so those nested objects must also already exist
                        ' on dest.
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '******************************************'
                        '    Convert InOutSide -- Start
                        '******************************************'
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '******************************************'
                        '    Convert InOutSide -- End
                        '******************************************'

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '******************************************'
                    '    Convert CFaxCommonMode -- End
                    '******************************************'

                    '******************************************'
                    '    Convert CFaxSendMode -- Start
                    '******************************************'
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '******************************************'
                        '    Convert Timer -- Start
                        '******************************************'
                        With .Timer
                            ' The timer enable flag and its hour and minute are copied without any
                            ' range check, so any stored time passes straight through.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            '******************************************'
                            '    Convert TimeAccessValue -- Start
                            '******************************************'
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                            '******************************************'
                            '    Convert TimeAccessValue -- End
                            '******************************************'
                        End With
                        '******************************************'
                        '    Convert Timer -- End
                        '******************************************'

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '******************************************'
                    '    Convert CFaxSendMode -- End
                    '******************************************'

                    '******************************************'
                    '    Convert CIfaxMode -- Start
                    '******************************************'
                    With .IfaxMode
                        '******************************************'
                        '    Convert CCapability -- Start
                        '******************************************'
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '******************************************'
                            '    Convert ResolutionCapability -- Start
                            '******************************************'
                            With .ResolutionCapability
                                ' The V521 resolution flags are passed to ChengeBoolean as
                                ' strings. An empty value therefore becomes False instead of
                                ' causing a conversion error.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '******************************************'
                            '    Convert ResolutionCapability -- End
                            '******************************************'

                            '******************************************'
                            '    Convert PaperCapability -- Start
                            '******************************************'
                            With .PaperCapability
                                ' Unlike the resolution flags, the paper-width and compression
                                ' flags are assigned directly, with no string conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '******************************************'
                            '    Convert PaperCapability -- End
                            '******************************************'

                            '******************************************'
                            '    Convert Compression -- Start
                            '******************************************'
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                            '******************************************'
                            '    Convert Compression -- End
                            '******************************************'
                        End With
                        '******************************************'
                        '    Convert CCapability -- End
                        '******************************************'
                    End With
                    '******************************************'
                    '    Convert CIfaxMode -- End
                    '******************************************'
                End With
                '***************************************************************'
                '    Convert CFaxConfiguration -- End
                '***************************************************************'

                '***************************************************************'
                '    Convert EditFlag -- Start
                '***************************************************************'
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '***************************************************************'
                '    Convert EditFlag -- End
                '***************************************************************'
            End With
            ' dest is both returned and updated through the ByRef parameter. CreateCollection uses
            ' the return value, while MoveCollection relies on the in-place update of the slot
            ' object.
            Return dest
        End Function

        ''' <summary>
        ''' Maps an empty string to False, and Nothing as well, because VB's string = treats Nothing
        ''' as empty. Any other text goes to CBool, which accepts True/False in any letter case and
        ''' numeric text: "0" gives False, while "1" or "true" gives True. Any other text makes
        ''' CBool throw an InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="sourceList">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry in order with no send-mode
            ' filter. Each entry goes through the single-entry Convert below rather than
            ' ConvertItem.
            Dim rtnValue As New DataObjectV612.Device.Address.CAbbrCollection
            For Each abbr As DataObjectV521.Device.Address.CAbbr In sourceList
                rtnValue.Add(Convert(abbr))
            Next
            Return rtnValue
        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            Dim rtnValue As New DataObjectV612.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so whatever it sets stays in place for
            ' any member that Transfer does not write.
            rtnValue.SetDefault(True)

            ' Transfer is handed an Object variable, but rtnValue itself is what gets the edit
            ' flag and is returned. Only changes Transfer makes to that same object reach the
            ' caller.
            Dim transferTarget As Object = rtnValue
            CTransferByReflection.Transfer(source, transferTarget)

            ' EditFlag is assigned after Transfer, so the value mapped by GetEditFlag replaces
            ' whatever Transfer may have written to it.
            rtnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnValue
        End Function

    End Class
End Namespace
