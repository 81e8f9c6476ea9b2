' Converts abbreviated-address entries from the V5211 data objects to the V512s data objects. It
' can build a fresh collection or write the entries into free slots of an existing V512s
' collection. CreateCollection and MoveCollection both screen entries through IsEnableSendMode and
' map each kept entry through ConvertItem, which copies fields one by one and uses ChengeBoolean
' for the Ifax resolution flags. Convert takes a different route: it fills a defaulted new item
' through CTransferByReflection.Transfer and converts every entry with no send mode check. Every
' path ends by mapping EditFlag through Common.CCommon.GetEditFlag.
Namespace v5211tov512s.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new collection in source order that holds only entries whose send mode is not
        ''' NotRegistered. Passing Nothing as dest makes ConvertItem create a fresh item for each
        ''' entry. An empty source list gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
            'Output Var
            Dim result As New DataObjectV512s.Device.Address.CAbbrCollection()

            Dim s As DataObjectV5211.Device.Address.CAbbr
            For Each s In sourceList
                If (IsEnableSendMode(s) = True) Then
                    result.Add(ConvertItem(s, Nothing))
                End If
            Next

            Return result

        End Function

        ''' <summary>
        ''' Reuses slots of destList instead of appending to it. Slots from intStartIndex onward
        ''' whose EditFlag is Deleted or Registered count as free and are overwritten by qualifying
        ''' source entries, and the return value is how many slots were filled. Example: destList
        ''' flags at indexes 2, 3 and 4 are Registered, Modified and Deleted, and intStartIndex is
        ''' 2, so the free slots are 2 and 4. If three source entries qualify, the first two go to
        ''' slots 2 and 4, the third is not moved, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DataObjectV512s.Device.Address.CAbbrCollection, _
                                   ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Holds the indexes of free slots in ascending order. It stays Nothing when no slot is
            ' free, and the moveCount check keeps it from being read then.
            Dim moveIndexList() As Integer = Nothing
            Dim moveCount As Integer = 0
            ' Index into moveIndexList of the next free slot to fill, which is also the number of
            ' entries moved so far.
            Dim pos As Integer = 0

            ' When intStartIndex is past destList.Count - 1, no slot is scanned and 0 is
            ' returned.
            If (intStartIndex <= destList.Count - 1) Then
                ' Every slot from intStartIndex to the end is scanned before any source entry is
                ' placed.
                For i = intStartIndex To destList.Count - 1
                    With destList
                        ' Only Deleted and Registered slots are collected; a slot with any other
                        ' flag is skipped.
                        If ((.Item(i).EditFlag <> DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted) AndAlso (.Item(i).EditFlag <> DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered)) Then
                            Continue For
                        End If
                    End With
                    ' Grows the array by one element for each free slot and keeps the indexes
                    ' already stored.
                    ReDim Preserve moveIndexList(moveCount)
                    moveIndexList(moveCount) = i
                    moveCount += 1
                Next

                If moveCount > 0 Then
                    Dim s As DataObjectV5211.Device.Address.CAbbr
                    For Each s In sourceList
                        With s.EditFlag
                            ' A source entry qualifies only if its flag is Modified, Registered or
                            ' Appended and its send mode is enabled. Any other entry is passed
                            ' over without using a slot.
                            If (.Equals(DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified) = True) _
                            OrElse (.Equals(DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered) = True) _
                            OrElse (.Equals(DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended) = True) Then
                                If CAbbr.IsEnableSendMode(s) = True Then
                                    ' The slot already holds an entry, so ConvertItem overwrites
                                    ' it field by field. Fields that ConvertItem does not assign
                                    ' keep the old slot's values. Once the free slots run out,
                                    ' the remaining entries are not moved.
                                    If pos >= moveCount Then Exit For
                                    ' ConvertItem assigns AbbrNo from the source, so the slot's
                                    ' own number is saved first and written back afterwards. The
                                    ' slot keeps its number but takes the source's contents.
                                    Dim strAbbrNo As String = destList(moveIndexList(pos)).AbbrNo
                                    CAbbr.ConvertItem(s, destList(moveIndexList(pos)))
                                    destList(moveIndexList(pos)).AbbrNo = strAbbrNo
                                    pos += 1
                                End If
                            Else
                                'No action
                            End If
                        End With
                    Next
                End If
            End If

            ' Equals the number of slots overwritten, which is at most moveCount.
            MoveCollection = pos

        End Function

        ''' <summary>
        ''' Returns False only when the entry's send mode is NotRegistered, because the first Case
        ''' catches that value. Every other value, including SipFax, Ifax, IPAddressFax and any
        ''' value not listed, reaches the final Return True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean

            Dim sendMode As DataObjectV5211.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode

            Select Case sendMode
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.SipFax
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.Ifax
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.IPAddressFax
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Copies a V5211 entry into dest field by field and returns that same object. When dest is
        ''' Nothing a new item is created, and because dest is ByRef the caller's variable receives
        ''' it. Sub-objects such as SendConfiguration and FaxConfiguration are not replaced, only
        ''' their members are assigned. So when an existing item is passed, any property not
        ''' assigned here keeps its previous value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV512s.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.Address.CAbbr()
            End If

            With dest
                ' Overwrites the item's number with the source's; MoveCollection restores the
                ' slot's own number after this call.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is not taken from the source. A new instance is created and reset
                ' to defaults, which discards whatever the destination held.
                .ReferLicence = New DataObjectV512s.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()
                'Set item use default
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

                        'FTPServer Mode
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

                        'Add Sip Fax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'Add IP Address Fax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'Add WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied apart from
                        ' the item's AbbrNo. MoveCollection restores only the outer AbbrNo, so
                        ' these always come from the source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With 'SendConfiguration->AddressInfo

                End With 'SendConfiguration

                'Fax Configuration

                With .FaxConfiguration

                    'Network fax
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    'Fax Common Mode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With


                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'Check value V34 ON ECM OFF
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If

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

                    'Ifax common
                    With .IfaxMode

                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'Ifax Resolution
                            With .ResolutionCapability
                                ' The source holds these resolution flags as strings, and
                                ' ChengeBoolean turns each one into a Boolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'Ifax paper
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Ifax Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The flag is mapped between the two versions' enums by Common.CCommon.GetEditFlag
                ' rather than copied straight across.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ConvertItem = dest

        End Function

        ''' <summary>
        ''' Treats an empty string as False. Nothing also gives False, since VB's = operator
        ''' compares Nothing as equal to "". Any other text goes to CBool, so "True", "False" and
        ''' numeric text such as "0" or "1" convert, while other text raises InvalidCastException to
        ''' the caller.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If "" = strParam Then
                Return False
            End If
            ChengeBoolean = CBool(strParam)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, converts every entry whatever its send mode, using the
        ''' reflection-based single-item Convert, and keeps source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
            'Output Var
            Dim result As New DataObjectV512s.Device.Address.CAbbrCollection()
            Dim s As DataObjectV5211.Device.Address.CAbbr

            'Add item to Output's list
            For Each s In sourceList
                result.Add(Convert(s))
            Next

            Return result

        End Function

        ''' <summary>
        ''' Builds the item from SetDefault(True) values first, then hands it to
        ''' CTransferByReflection.Transfer along with the source.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr

            'Declare Result
            Dim result As New DataObjectV512s.Device.Address.CAbbr()

            'Set item use default
            result.SetDefault(True)
            Dim objResult As Object = result
            CTransferByReflection.Transfer(source, objResult)

            ' Set after Transfer, so the mapped flag replaces whatever value EditFlag held before
            ' this line.
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
