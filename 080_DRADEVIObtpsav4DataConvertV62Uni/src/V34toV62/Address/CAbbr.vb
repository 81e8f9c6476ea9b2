' Converts V34 address book entries (CAbbr) into V62 ones. CreateCollection builds a new list, and
' MoveCollection overwrites selected entries of an existing list in place. Both use
' IsEnableSendMode to drop entries whose send mode is NotRegistered, and both use ConvertItem to
' copy the fields. Every member is Shared and no state is kept between calls.
Namespace V34toV62.Address
''' <summary>
''' Converts V34 address book entries to V62. Entries whose send mode is BrPrint, Network or Unkown
''' are never carried over, either as new items or as overwrites.
''' </summary>
Public Class CAbbr
#Region "APIs"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection

        ' The result can be shorter than the source, because filtered entries are dropped. An
        ' index in the result therefore need not match the same index in sourceList.
        Dim result As New DataObjectV62.Device.Address.CAbbrCollection()

        For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                ' Each kept entry is converted into a new V62 object, because ConvertItem's
                ' optional destination defaults to Nothing.
                result.Add(ConvertItem(source))
            End If
        Next

        Return result

    End Function
    ''' <summary>
    ''' Overwrites existing V62 items in place instead of appending. Returns how many source entries
    ''' were written, or 0 when nothing was written.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection _
                                   , ByRef destList As DataObjectV62.Device.Address.CAbbrCollection _
                                   , ByVal intStartIndex As Integer) As Integer


        ' This array holds the destination indices that may be overwritten. It grows by one per
        ' recorded slot through ReDim Preserve.
        Dim intDestStartIndex() As Integer = Nothing
        Dim intDestStartIndexCount As Integer = 0

        ' This index both selects the next recorded slot and counts the writes, so it is also the
        ' return value.
        Dim intSourceIndex As Integer = 0 'ソース側連番

        Dim i As Integer

        '引数のインデックスチェック For the case of deleting all rows
        If intStartIndex <= destList.Count - 1 Then
            '転送先の始まりのインデックスから末尾までEditFalgがAddまたはModifyのアイテムを探して Index を記録する([A])。
            For i = intStartIndex To destList.Count - 1
                ' Only items from intStartIndex onward are scanned. The scan runs only when
                ' intStartIndex is at most the last index of destList. Otherwise nothing is recorded
                ' or written and 0 is returned.
                Select Case destList.Item(i).EditFlag
                    ' These are V62 destination flags. Only Appended or Modified items become
                    ' slots, which differs from the Modified or Deleted rule used for user
                    ' records.
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intDestStartIndex(intDestStartIndexCount)
                        intDestStartIndex(intDestStartIndexCount) = i
                        intDestStartIndexCount = intDestStartIndexCount + 1
                End Select
            Next

            ' With no slots recorded, the source is not walked and 0 is returned.
            If intDestStartIndexCount > 0 Then

                '転送元から、転送先へ転送
                For Each itemSource As DataObjectV34.Device.Address.CAbbr In sourceList
                    ' Only Appended, Deleted or Modified source entries are candidates. A
                    ' candidate whose send mode is filtered out is skipped without using a slot.
                    Select Case itemSource.EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Slots are used in recorded order. Qualifying source items beyond
                            ' the recorded slots are not written.
                            If IsEnableSendMode(itemSource) Then
                                '[A]に記録された位置にあるアイテムに上書きする。
                                If intSourceIndex >= intDestStartIndexCount Then Exit For
                                ' The existing destination object is filled in place. Example:
                                ' with intStartIndex 0 and destination flags Appended, another
                                ' flag and Modified, the slots are {0, 2}. A source list of
                                ' Appended (NotRegistered mode), Modified and Deleted skips the
                                ' first entry, writes index 0 and then index 2, and returns 2.
                                ConvertItem(itemSource, destList.Item(intDestStartIndex(intSourceIndex)))
                                intSourceIndex = intSourceIndex + 1
                            End If
                        Case Else
                            'なにもしない。
                    End Select
                Next

            End If
        End If

        Return intSourceIndex


    End Function
    ''' <summary>
    ''' Returns False only when WhatIsMySendMode equals NotRegistered. Every other send mode,
    ''' including any not named here, returns True.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode
            Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
        Return True

    End Function
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr _
                            , Optional ByRef dest As DataObjectV62.Device.Address.CAbbr = Nothing) As DataObjectV62.Device.Address.CAbbr

        ' Because dest is Optional and ByRef, a caller passing a variable receives the new object.
        ' CreateCollection relies only on the return value.
        If (dest Is Nothing) Then
            dest = New DataObjectV62.Device.Address.CAbbr()
        End If

        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced by a fresh object set to "Level" mode with group
            ' "0". Only the possible level comes from the source, so any group setting the
            ' destination had is dropped.
            .ReferLicence = New DataObjectV62.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on, values are written into the sub-objects dest already holds. These
            ' include the send and fax configurations and their modes, and none of them is
            ' recreated.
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

                    ' Settings for every transport mode are copied, not only the one named by
                    ' SendMode, so the destination keeps the source's values for unused modes as
                    ' well.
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' The S/MIME certificate size and data are copied together, so the size stays
                    ' in step with the data.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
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

                        ' The V34 capability values are passed through CCommon.ChengeBoolean to
                        ' fill the V62 Boolean flags. The paper and compression flags below are
                        ' copied directly.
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
            ' The edit flag is translated last, through the shared V34toV62 helper. MoveCollection
            ' tests this V62 value on destination items in later calls.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function
#End Region
End Class
End Namespace
