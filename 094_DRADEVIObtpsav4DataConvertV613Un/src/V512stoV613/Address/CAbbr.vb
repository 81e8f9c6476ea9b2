' Converts address-book abbreviated entries from the V512s data objects to the V613 ones. It can
' build a new collection, or write entries into free slots of an existing V613 collection.
' CreateCollection and MoveCollection both filter entries through IsEnableSendMode and fill each
' target through ConvertItem, which copies field by field and applies a few fixed values and
' adjustments. Convert is a separate path that keeps every entry and builds each item from
' defaults plus a reflection transfer instead of ConvertItem. Every path ends by mapping the edit
' flag through GetEditFlag from the imported CCommon module.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V512stoV613.Common.CCommon

Namespace V512stoV613.Address

    ''' <summary>
    ''' アドレス帳短縮の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "Method"

        ''' <summary>
        ''' Builds a fresh V613 collection in source order, leaving out every entry that
        ''' IsEnableSendMode rejects. Each kept entry is converted into a new object because
        ''' ConvertItem receives Nothing, so its AbbrNo comes from the source entry. An empty source
        ''' yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            Dim ret As New DataObjectV613.Device.Address.CAbbrCollection
            For Each src As DataObjectV512s.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(src) = True Then
                    ret.Add(CAbbr.ConvertItem(src, Nothing))
                End If
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries instead of adding new ones, and returns how many
        ''' it wrote. The writable slots are the destination entries at or after intStartIndex
        ''' flagged Deleted or Appended, collected first in index order. Example: the destination
        ''' has 5 items, intStartIndex is 1, and items 2 and 4 are Deleted. The source holds A
        ''' Modified, B Modified with send mode 11, and C Appended. A goes into item 2, B is
        ''' skipped, C goes into item 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection, ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' skipList grows by one element per slot through ReDim Preserve and stays Nothing when
            ' no slot is found, which the skipIndex check below guards.
            Dim skipList() As Integer = Nothing
            Dim skipIndex As Integer = 0
            Dim intCurrentIndex As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= destList.Count - 1 Then
                    For index As Integer = intStartIndex To destList.Count - 1
                        Select Case destList(index).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve skipList(skipIndex)
                                skipList(skipIndex) = index
                                skipIndex += 1
                        End Select
                    Next
                    ' With no slots there is nothing to overwrite, so the source list is not
                    ' walked at all.
                    If skipIndex > 0 Then
                        For Each src As DataObjectV512s.Device.Address.CAbbr In sourceList
                            Select Case src.EditFlag
                                ' Source entries marked not-edited are ignored. Each remaining
                                ' entry with an enabled send mode takes the next slot in order;
                                ' entries beyond the slots are not moved.
                                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If CAbbr.IsEnableSendMode(src) = True Then
                                        ' intCurrentIndex is both the next slot to fill and the
                                        ' return value, so reaching skipIndex means every slot is
                                        ' used.
                                        If intCurrentIndex >= skipIndex Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source's number,
                                        ' so the slot's own number is saved here and put back
                                        ' right after the conversion. The destination keeps its
                                        ' numbering while the rest of the entry takes the source's
                                        ' data.
                                        Dim strAbbrNo As String = .Item(skipList(intCurrentIndex)).AbbrNo
                                        CAbbr.ConvertItem(src, .Item(skipList(intCurrentIndex)))
                                        .Item(skipList(intCurrentIndex)).AbbrNo = strAbbrNo
                                        intCurrentIndex = intCurrentIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCurrentIndex
        End Function

        ''' <summary>
        ''' Returns False only for the send mode values 4, 11 and 12, and True for every other
        ''' value. Entries that get False are left out by CreateCollection and MoveCollection, but
        ''' not by Convert.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV512s.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case 4, 11, 12
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 1アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元アドレス帳短縮</param>
        ''' <param name="dest">変換先アドレス帳短縮</param>
        ''' <returns>変換先アドレス帳短縮</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

            ' A Nothing dest gets a new object, and because dest is ByRef the caller's variable
            ' then refers to it as well. A non-Nothing dest is filled in place and returned as the
            ' same object.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '2006/04/10 Notes4.0 Added start
                .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence
                ' The reference licence is always replaced by a new object. Only the permitted
                ' level comes from the source; the use mode is fixed to Level and the group number
                ' to 0, whatever the source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '2006/04/10 Notes4.0 Added end

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    'SMTP通知Email設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'メールアドレス
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ''E-mail情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '2005/05/30 Notes4.0 Added start
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '2005/05/30 Notes4.0 Added end

                    '宛先情報
                    With .AddressInfo
                        ' The sub-settings of every delivery kind (EmailMode, FtpServerMode,
                        ' SmbMode, BoxMode, FaxMode, IfaxMode, SipFaxMode, IPAddressFaxMode,
                        ' WebDavMode) are copied whatever SendMode is, so settings for unselected
                        ' kinds carry over too.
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

                        '2007/02/28 SIP-FAX Added start
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '2007/02/28 SIP-FAX Added end

                        '2008/02/23 Notes6.0 Added start
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '2008/02/23 Notes6.0 Added end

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
                        '2011/06/28 S/MIME Added start
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '2011/06/28 S/MIME Added end
                    End With

                End With

                'FAX新規追加項目
                With .FaxConfiguration
                    ' Only the fax fields named below are assigned; any other member of an
                    ' existing destination FaxConfiguration keeps the value it already had.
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
                        ' ECM off and V34 modem off are never kept together, and when the source
                        ' has both set the V34 flag is cleared. Example: IsEcmOFF True with
                        ' IsV34ModemOFF True gives True and False. IsEcmOFF False with
                        ' IsV34ModemOFF True stays unchanged.
                        If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then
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
                                ' The source resolution flags are strings while the destination's
                                ' are Booleans, so each goes through ChengeBoolean, where an empty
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
                ' The edit flag is set last, mapped through GetEditFlag rather than copied
                ' directly.
                .EditFlag = GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False instead of reaching CBool, and under Visual Basic string
        ''' comparison a Nothing string counts as empty here. Other text goes to CBool, so
        ''' True/False words and numeric text convert ("0" to False, "5" to True), while any other
        ''' text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based overload below, with no send-mode
        ''' filter, keeping source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            Dim ret As New DataObjectV613.Device.Address.CAbbrCollection
            For Each src As DataObjectV512s.Device.Address.CAbbr In sourceList
                ret.Add(Convert(src))
            Next
            Return ret
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
            Dim ret As New DataObjectV613.Device.Address.CAbbr
            ' Defaults are set before the transfer so the copied source values are not reset
            ' afterwards. The edit flag is set after the transfer so the value mapped by
            ' GetEditFlag is the one kept.
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(ret))
            ret.EditFlag = GetEditFlag(source.EditFlag)
            Return ret
        End Function

#End Region

    End Class

End Namespace
