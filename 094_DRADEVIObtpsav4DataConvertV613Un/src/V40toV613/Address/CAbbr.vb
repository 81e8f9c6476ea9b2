' Converts V40 address-book abbreviation entries into their V613 counterparts, either as a fresh
' collection or by overwriting slots in an existing V613 collection. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode and pass each remaining entry
' to ConvertItem, which copies every field group onto a V613 entry. CreateCollection appends new
' entries in source order. MoveCollection reuses destination entries flagged Add or Edit from a
' start index onward and returns how many it filled. ConvertItem can also be called directly, and
' it creates the destination when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V40toV613.Address
    Public Class CAbbr

        ''' <summary>
        ''' Convert変換 bizHubPressティーチング連携用
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            ' Source entries are filtered only by send mode here, not by edit flag; order is kept,
            ' and an empty source yields an empty collection.
            Dim convertList As New DataObjectV613.Device.Address.CAbbrCollection
            For Each source As DataObjectV40.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem build a new V613 entry, so every added
                    ' item is a fresh object.
                    convertList.Add(ConvertItem(source, Nothing))
                End If
            Next
            ' The returned collection is always newly created and never Nothing.
            Return convertList
        End Function

        ''' <summary>
        ''' Convert変換 bizHub連携用
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Fills existing destList entries rather than adding new ones. It first records which
            ' entries from intStartIndex onward are flagged Add or Edit, then writes qualifying
            ' source entries into those slots in order and returns the number written. For
            ' example, with five dest entries, intStartIndex 2 and Add or Edit flags on items 2
            ' and 4, addressList becomes {2, 4}; if three source entries qualify, the first two
            ' overwrite items 2 and 4, the third reaches the Exit For, and 2 is returned.
            Dim addressList() As Integer = Nothing
            ' intLoop ends as the number of slots found and intCount as the number filled, which
            ' is also the return value, so intCount never exceeds intLoop.
            Dim intLoop As Integer = 0
            Dim intCount As Integer = 0
            With destList
                ' Nothing is written and 0 is returned unless intStartIndex is at most the last
                ' index of destList.
                If intStartIndex <= .Count - 1 Then
                    ' The scan runs to the end of destList, and entries before intStartIndex are
                    ' never touched.
                    For iIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(iIndex).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
                                ' ReDim Preserve keeps the indexes already stored while growing
                                ' the array to intLoop + 1 elements; addressList stays Nothing
                                ' until the first match.
                                ReDim Preserve addressList(intLoop)
                                addressList(intLoop) = iIndex
                                intLoop += 1
                        End Select
                    Next
                    ' When no Add or Edit slot was found, the source is not read at all and 0 is
                    ' returned.
                    If intLoop > 0 Then
                        ' Source entries with an edit flag other than None, Add or Edit, or with
                        ' an excluded send mode, take no slot. Qualifying entries beyond the
                        ' intLoop slots are not written.
                        For Each source As DataObjectV40.Device.Address.CAbbr In sourceList
                            ' Only V40 entries flagged Registered, Appended or Modified are
                            ' candidates for a slot.
                            Select Case source.EditFlag
                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(source) Then
                                        ' Stops the scan once every recorded slot is used, so any
                                        ' further qualifying source entries are dropped without
                                        ' error.
                                        If intCount >= intLoop Then Exit For
                                        ' The dest item was already dereferenced for its EditFlag,
                                        ' so it is not Nothing and ConvertItem overwrites its
                                        ' fields in place; the returned reference is not needed.
                                        ConvertItem(source, .Item(addressList(intCount)))
                                        intCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCount
        End Function

        ''' <summary>
        ''' 送信モード判定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
            ' Used by both collection methods to skip entries whose send mode is NotRegistered or
            ' WebDAV; every other send mode passes.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV40.Device.Common.CEnumDefine.SendModeType.WebDAV
                    '2008/07/31 WebDAVは当該機種対象外
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' プロパティConvert変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
            ' Copies every field group from the V40 entry onto dest and returns dest. Because dest
            ' is ByRef, a Nothing argument is replaced by a new V613 entry both in the caller's
            ' variable and in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.Address.CAbbr
            End If

            ' Nested objects such as SendConfiguration, FaxConfiguration and their sub-objects are
            ' written into as found on dest rather than created here, so each must already exist
            ' on dest (and on source) or a NullReferenceException is thrown.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '2011/09/13 分離 AddressbookリファレンスライセンスへType設定
                .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence()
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
                        ' Settings for every transport block are copied whatever SendMode says, so
                        ' unused modes carry their source values across too.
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

                        ' This AbbrNo belongs to AddressInfo and is copied separately from the
                        ' entry-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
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
                                ' Hour and Minute are copied as given, with no range check here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode.Capability
                        ' The overall and per-resolution I-fax capabilities pass through
                        ' Common.CCommon.ChengeBoolean before being assigned to the V613 Is*
                        ' properties, whereas the paper-width and compression flags below are
                        ' copied as they are.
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

                ' Set last. The V40 and V613 edit flags are separate enum types (Registered,
                ' Appended and Modified on one side, Add and Edit on the other), so the value is
                ' translated by Common.CCommon.GetEditFlag rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class

End Namespace
