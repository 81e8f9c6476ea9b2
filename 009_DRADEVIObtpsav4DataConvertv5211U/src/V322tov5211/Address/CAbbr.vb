' Converts address-book abbreviation entries from the V322 data model to the V5211 one.
' CreateCollection builds a fresh V5211 list, while MoveCollection writes converted entries over
' existing V5211 entries in place. Both skip any source entry whose send mode is NotRegistered, as
' decided by IsEnableSendMode. ConvertItem copies each entry, either filling a V5211 object passed
' in or creating one, and maps the edit flag through CCommon.GetEditFlag. CCommon comes from the
' imported Common namespace and also supplies the boolean conversion used for the Internet fax
' capability values.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V322tov5211.Common

Namespace V322tov5211.Address
    Public Class CAbbr
        ''' <summary>
        ''' Returns a new list with one converted entry for each source entry whose send mode is
        ''' registered, in source order, so the list can be shorter than the input. An empty source
        ''' gives an empty list. sourceList must not be Nothing, because For Each over Nothing
        ''' throws; DataDatatov5211 checks for that before calling.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection
            For Each src As DataObjectV322.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(src) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V5211 entry for each kept
                    ' item.
                    destList.Add(ConvertItem(src, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses the destList slots from intStartIndex onward whose EditFlag is 2 or 4. It
        ''' overwrites them with source entries whose EditFlag is 0, 1 or 3 and whose send mode is
        ''' registered, and returns how many it wrote. Example: destList flags [0, 2, 0, 4, 2] with
        ''' intStartIndex 1 give slots 1, 3 and 4; if two source entries qualify, slots 1 and 3 are
        ''' overwritten and the result is 2. A start index past the end returns 0 and changes
        ''' nothing.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            Dim i As Integer
            ' arrCounter collects the reusable slot indexes and i counts them; j counts how many
            ' of those slots have been filled and becomes the return value.
            Dim arrCounter() As Integer = Nothing
            i = 0
            Dim j As Integer = 0

            'Delete
            If intStartIndex <= destList.Count - 1 Then
                For intCount = intStartIndex To destList.Count - 1

                    ' Only entries flagged 2 or 4 are treated as free to overwrite; the loop skips
                    ' every other flag.
                    Select Case destList(intCount).EditFlag
                        Case 2, 4
                            'OK
                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve grows the array one element at a time, so it holds exactly i
                    ' indexes, in ascending order because the loop runs upward.
                    ReDim Preserve arrCounter(i)
                    arrCounter(i) = intCount
                    i += 1
                Next
                ' When no slot qualified, the source list is not walked and the result stays 0.
                If i > 0 Then
                    For Each src As DataObjectV322.Device.Address.CAbbr In sourceList
                        ' Source entries with any other EditFlag are ignored here and never
                        ' consume a slot.
                        Select Case src.EditFlag
                            Case 0, 1, 3
                                If IsEnableSendMode(src) = True Then
                                    ' Slots are filled in ascending index order. Once the
                                    ' collected slots run out, the remaining source entries are
                                    ' not moved. Slots left over keep their previous content.
                                    If j >= i Then Exit For
                                    ' The slot is known to hold an object, since its EditFlag was
                                    ' read above, so ConvertItem overwrites its fields in place
                                    ' instead of allocating a new entry.
                                    ConvertItem(src, destList(arrCounter(j)))
                                    j += 1
                                End If
                        End Select
                    Next
                End If
            End If
            Return j
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
        ''' send mode. CreateCollection and MoveCollection both use it to drop unregistered entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
            Dim bIsEnable As Boolean

            Select Case source.WhatIsMySendMode()
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    bIsEnable = False
                Case Else
                    bIsEnable = True
            End Select
            Return bIsEnable
        End Function

        ''' <summary>
        ''' Copies every mapped field from source into dest and returns dest. When dest is Nothing,
        ''' a new V5211 entry is created, and because dest is ByRef the caller's variable receives
        ''' it too. Nested members such as SendConfiguration and FaxConfiguration are only assigned
        ''' into, so they must already exist on the destination object. Fields not named here keep
        ''' whatever value dest already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Copies the send group, the notification and e-mail content numbers, the target
                ' address type, and one block per transport: e-mail, FTP, SMB, box, fax, Internet
                ' fax, SIP fax, IP address fax and WebDAV. Every block is copied regardless of
                ' which SendMode is active.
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
                            ' Passwords are copied as they are, with no conversion.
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
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Copies the fax settings member by member, including the timer hour and minute,
                ' with no range checking.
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
                            ' The Internet fax capability and resolution values have different
                            ' names in V5211 and pass through CCommon.ChengeBoolean, whereas the
                            ' paper width and compression flags are copied directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' Unlike the other fields, the edit flag is passed through CCommon.GetEditFlag
                ' rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class
End Namespace
