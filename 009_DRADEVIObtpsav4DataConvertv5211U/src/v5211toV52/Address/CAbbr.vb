' Converts speed-dial address entries (CAbbr) from V5211 data objects into V52 ones, either by
' building new V52 objects or by overwriting rows already in a V52 collection. CreateCollection
' and MoveCollection both filter entries through IsEnableSendMode and pass each one to
' ConvertItem, which copies the settings field by field. MoveCollection writes into edited rows of
' the destination list and reports how many it filled. Convert takes a different route: it starts
' from V52 defaults, copies by reflection and keeps every entry. Every path ends by mapping the
' edit flag through CCommon.GetEditFlag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common


Namespace v5211toV52.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a fresh V52 collection in source order, holding only the entries whose send mode
        ''' passes IsEnableSendMode. An empty source, or one with no eligible entries, gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV52.Device.Address.CAbbrCollection

            Dim fRet As New DataObjectV52.Device.Address.CAbbrCollection

            For Each abbr1 As DataObjectV5211.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(abbr1) Then
                    ' Nothing is passed as the destination, so ConvertItem creates a new V52
                    ' object, and its return value is what gets added.
                    fRet.Add(ConvertItem(abbr1, Nothing))
                End If
            Next

            Return fRet

        End Function

        ''' <summary>
        ''' Overwrites destination rows in place instead of adding new ones. It collects the
        ''' positions, from intStartIndex onward, of rows flagged Modified or Appended, then fills
        ''' them in ascending order with eligible source entries, and returns how many rows were
        ''' filled. Example: destList has 5 rows, intStartIndex is 2, and rows 2 and 4 are Modified,
        ''' so intList is {2, 4}. With three eligible source entries, the first goes to row 2, the
        ''' second to row 4, the third ends the loop, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV52.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            Dim j As Integer
            ' Stays Nothing until the first edited row is found. intIndex counts the positions
            ' stored in it, so the array is only read when intIndex > 0.
            Dim intList() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim intReturnIndex As Integer = 0

            With destList
                '自分自身を移動する場合
                '開始インデックス以降で編集されている項目の要素番号を、一旦記録
                If intStartIndex <= .Count - 1 Then
                    For j = intStartIndex To .Count - 1
                        Select Case .Item(j).EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one slot per edited row, and Preserve keeps
                                ' the positions already stored.
                                ReDim Preserve intList(intIndex)
                                intList(intIndex) = j
                                intIndex = intIndex + 1
                            Case Else
                                'Nop
                        End Select
                    Next

                    '編集行が存在する時のみ処理実行
                    If intIndex > 0 Then
                        Dim abbr As DataObjectV5211.Device.Address.CAbbr
                        ' Source entries are taken in collection order, so the nth eligible entry
                        ' lands in the nth recorded row.
                        For Each abbr In sourceList
                            ' Only Registered, Appended and Deleted source entries are moved.
                            ' Entries with any other edit flag are skipped without using up a
                            ' destination row.
                            Select Case abbr.EditFlag
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'sendModeにより
                                    If IsEnableSendMode(abbr) Then
                                        ' The existing row is reused, so any field ConvertItem
                                        ' does not assign keeps its earlier value. Once the rows
                                        ' run out, the remaining entries are not moved.
                                        If intReturnIndex >= intIndex Then Exit For
                                        ' The return value is ignored, because the conversion
                                        ' takes effect through the row object itself.
                                        ConvertItem(abbr, .Item(intList(intReturnIndex)))
                                        intReturnIndex = intReturnIndex + 1
                                    End If
                                Case Else
                                    'Nop
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of destination rows overwritten, which is never more than the number of
            ' edited rows recorded.
            Return intReturnIndex

        End Function

        ''' <summary>
        ''' Decides whether an entry is carried over. It is False only when the entry's
        ''' WhatIsMySendMode reports NotRegistered, and True for every other send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()

                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V5211 entry's settings onto dest field by field and returns it. When dest is
        ''' Nothing, a new V52 object is created, and because dest is ByRef the caller's variable is
        ''' set to it. Otherwise the existing object is updated, and any field not assigned here
        ''' keeps its current value. The nested With blocks write into sub-objects reached through
        ''' dest, so those sub-objects must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, _
                                              ByRef dest As DataObjectV52.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV52.Device.Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo

                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is not copied from the source. Every call replaces it with a new
                ' object reset by SetDefault, discarding whatever the destination row held.
                .ReferLicence = New DataObjectV52.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()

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

                        ' The address information carries its own AbbrNo and GroupAbbrNo, copied
                        ' separately from the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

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
                                ' The V5211 resolution flags are strings while the V52 ones are
                                ' Booleans, so each one goes through ChengeBoolean, and an empty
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

                ' The edit flag is mapped between the two versions' enums, not assigned directly,
                ' because they are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


            End With

            ' This is the same object the caller's dest variable now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Turns a flag string into a Boolean. An empty string gives False, and so does Nothing,
        ''' because VB's = treats Nothing as empty. Any other text goes through CBool, which accepts
        ''' True or False in any letter case and numeric text (zero is False, other numbers are
        ''' True), and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If


        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode filter, using the reflection path in the
        ''' single-item Convert. The result has the same count and order as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV52.Device.Address.CAbbrCollection

            Dim fRet As New DataObjectV52.Device.Address.CAbbrCollection

            For Each abbr1 As DataObjectV5211.Device.Address.CAbbr In sourceList
                fRet.Add(Convert(abbr1))
            Next

            Return fRet

        End Function

        ''' <summary>
        ''' Starts from a V52 object set to its defaults, then lets CTransferByReflection copy from
        ''' the source onto it, so any member the transfer does not fill keeps its default value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr

            Dim fRet As New DataObjectV52.Device.Address.CAbbr
            fRet.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(fRet, Object))
            ' Set after the transfer, so the mapped V52 edit flag is the final value whatever the
            ' transfer wrote to EditFlag.
            fRet.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return fRet

        End Function


    End Class

End Namespace
