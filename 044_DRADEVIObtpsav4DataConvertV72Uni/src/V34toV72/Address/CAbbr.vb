' Converts address book entries (abbrs) from the V34 data objects into V72 data objects.
' CreateCollection builds a fresh V72 collection from the entries that pass IsEnableSendMode.
' MoveCollection instead reuses existing V72 entries flagged Appended at or after a start index,
' and overwrites them one by one with qualifying source entries. Both routes go through
' ConvertItem, which copies general, setting, send and fax configuration field by field into a new
' or supplied destination.
Namespace V34toV72.Address
    Public Class CAbbr

        ''' <summary>
        ''' Create collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>Each item will be duplicated if possible</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' The new collection starts empty, so an empty source list, or one whose entries all
            ' fail the send-mode check, yields an empty collection rather than Nothing.
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection
            For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped, and the remaining entries
                ' keep their source order.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem build a fresh V72 object for each entry,
                    ' so no destination object is shared between entries.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            ' The caller gets a brand-new collection; the source list is only read.
            Return destList
        End Function

        ''' <summary>
        ''' Move collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex">Must be >= 0</param>
        ''' <returns>Total abbr move into destination list</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                                ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' arrIndexOldMode collects the destination positions that may be overwritten, and
            ' arrIndex is both its count and its next free slot. intIndexOfNewMode counts the
            ' slots already filled, and it is also the value returned.
            Dim arrIndexOldMode() As Integer = Nothing
            Dim arrIndex As Integer = 0
            Dim intIndexOfNewMode As Integer = 0
            ' Nothing changes and 0 is returned unless at least one destination entry lies at or
            ' after intStartIndex.
            If intStartIndex < destList.Count Then
                For intLoop As Integer = intStartIndex To destList.Count - 1
                    ' Only destination entries whose EditFlag is Appended are recorded as reusable
                    ' slots; entries with any other flag are left untouched.
                    Select Case destList.Item(intLoop).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per match, so after the loop it holds
                            ' exactly arrIndex positions in ascending order.
                            ReDim Preserve arrIndexOldMode(arrIndex)
                            arrIndexOldMode(arrIndex) = intLoop
                            arrIndex += 1
                    End Select
                Next

                ' With no reusable slot, nothing from the source is converted. Example:
                ' intStartIndex 2 and a five-entry list flagged Appended at 2 and 4 gives slots
                ' {2, 4} and arrIndex 2.
                If arrIndex > 0 Then
                    For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                        ' Only source entries flagged Registered, Deleted or Appended are
                        ' eligible; any other flag skips the entry without using a slot.
                        Select Case source.EditFlag
                            ' Once every slot in arrIndexOldMode is filled, the remaining
                            ' qualifying source entries are not moved.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' A qualifying flag is not enough, because the entry must also
                                ' pass the send-mode check, and an entry that fails it likewise
                                ' uses no slot.
                                If IsEnableSendMode(source) Then
                                    ' The loop stops as soon as every recorded slot has been used;
                                    ' in the example, a third qualifying source entry would be
                                    ' ignored and 2 returned.
                                    If intIndexOfNewMode >= arrIndex Then Exit For
                                    ' The destination item already exists here, so ConvertItem
                                    ' overwrites its fields in place instead of creating a new
                                    ' object. Slots are filled in ascending order: with only one
                                    ' qualifying source entry, dest(2) changes, dest(4) keeps its
                                    ' old data, and 1 is returned.
                                    ConvertItem(source, destList(arrIndexOldMode(intIndexOfNewMode)))
                                    intIndexOfNewMode += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The return value counts converted entries, not slots found, and it is 0 when
            ' intStartIndex is at or past the end of destList.
            Return intIndexOfNewMode

        End Function

        ''' <summary>
        ''' Check if this abbr is enable or disable
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode counts as disabled; every other value returned by
            ' WhatIsMySendMode is treated as enabled.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert includes following setting: 'General, Setting, SendConfiguration, FaxConfiguration'
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' Because dest is ByRef, a newly created object is also handed back through the
            ' caller's variable. An existing object is updated in place, and any property not
            ' assigned below keeps its previous value.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr()
            End If

            With dest
                'General
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                'Setting
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'Refer Licence
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence()
                ' ReferLicence has just been replaced by a new object, discarding whatever the
                ' destination held; UseReferLicence and ReferGroupNo get fixed values, and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'Send Configuration
                With .SendConfiguration
                    ' Unlike ReferLicence, the send configuration objects are not recreated. The
                    ' nested With blocks write into sub-objects the destination already holds, so
                    ' these must exist before this runs.
                    .SendGroup = source.SendConfiguration.SendGroup
                    'Notification Mode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    'Email Info
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    'Address Info
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        'FTP Server Mode
                        With .FtpServerMode
                            ' FTP user, password, folder, address and flags are copied value for
                            ' value with no conversion.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        'SMB Server Mode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'Box Mode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        'IP Address Fax Mode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' The address info carries its own AbbrNo and GroupAbbrNo, which are
                        ' copied separately from the top-level AbbrNo set at the start.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        ' Certificate size and certificate data are copied as separate fields; the
                        ' size is not recomputed from the data.
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With
                End With
                'Fax Configuration
                With .FaxConfiguration
                    'Network Fax
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'Fax Common Mode
                    With .FaxCommonMode
                        ' Fax settings, like the send settings, are written into the destination's
                        ' existing sub-objects rather than new ones.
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
                    'Fax Send Mode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'Time Access Value
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'Ifax Mode
                    With .IfaxMode
                        'Capability
                        With .Capability
                            ' The V34 Ifax capability and resolution values are passed through
                            ' Common.CCommon.ChengeBoolean to fill the V72 Is flags, while the
                            ' paper and compression flags below are assigned directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            'Resolution Capability
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'Paper Capability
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
                ' The edit flag goes through Common.CCommon.GetEditFlag rather than direct
                ' assignment, because the V34 and V72 EEditFlag types are separate enums; it is
                ' set after all data fields.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or the ByRef argument.
            Return dest
        End Function

    End Class
End Namespace
