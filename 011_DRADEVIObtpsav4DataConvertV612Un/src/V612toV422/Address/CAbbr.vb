' Converts address-book abbreviation entries from the V612 data objects into V422 ones, by two
' routes. CreateCollection and MoveCollection go through ConvertItem, which copies members by
' hand, and both skip entries whose send mode is NotRegistered. MoveCollection reuses existing
' V422 slots flagged DELETED or Modified instead of appending. The Convert overloads instead
' convert every entry: each one starts from a defaulted V422 object and has its matching members
' copied through CTransferByReflection. Both routes finish by mapping the edit flag through
' Common.CCommon.GetEditFlag.
Namespace V612toV422.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a fresh V422 collection with one newly created entry per source entry that passes
    ''' IsEnableSendMode. Entries that fail the check are dropped, so the result can be shorter than
    ''' sourceList, and its order follows the source.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
        Dim returnList As New DataObjectV422.Device.Address.CAbbrCollection()

        For Each Item As DataObjectV612.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(Item) Then
                ' Passing Nothing makes ConvertItem allocate a new V422 entry.
                returnList.Add(ConvertItem(Item, Nothing))
            End If
        Next

        Return returnList

    End Function


    ''' <summary>
    ''' Overwrites existing V422 entries in place instead of adding new ones, and returns how many
    ''' were overwritten. Only destList slots at or after intStartIndex whose EditFlag is DELETED or
    ''' Modified are reused. Eligible source entries fill them in source order, lowest slot first,
    ''' and source entries beyond the free slots are dropped. Example: destination flags Registered,
    ''' DELETED, Modified, Registered with intStartIndex 0 give slots 1 and 2, so three eligible
    ''' source entries fill slots 1 and 2 and the call returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intLoop As Integer
        Dim intIdx() As Integer = Nothing
        Dim intCount As Integer
        Dim intPutCount As Integer

        intCount = 0
        intPutCount = 0
        ' When intStartIndex is beyond the last index of destList, nothing is written and 0 is
        ' returned.
        If intStartIndex <= destList.Count - 1 Then
            For intLoop = intStartIndex To destList.Count - 1
                ' The empty DELETED and Modified cases leave the Select and go on to record the
                ' index, while every other flag skips this slot.
                Select Case destList.Item(intLoop).EditFlag
                    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DELETED
                    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' The index array grows by one element per reusable slot. When no slot is found,
                ' intIdx stays Nothing, which the intCount check below guards.
                ReDim Preserve intIdx(intCount)
                intIdx(intCount) = intLoop
                intCount += 1
            Next

            ' With no reusable slot, no source entry is examined and 0 is returned.
            If intCount > 0 Then
                For Each data As DataObjectV612.Device.Address.CAbbr In sourceList

                    ' Source entries with any other edit flag are never written, even when free
                    ' slots remain.
                    Select Case data.EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The intPutCount < intCount test stops writing once every collected
                            ' slot is used. The loop still visits the rest of sourceList, but
                            ' without effect.
                            If IsEnableSendMode(data) AndAlso intPutCount < intCount Then
                                ' dest is not Nothing here, so ConvertItem overwrites the existing
                                ' entry's members, including its EditFlag, instead of allocating a
                                ' new entry.
                                ConvertItem(data, destList.Item(intIdx(intPutCount)))
                                intPutCount += 1
                            End If
                            Exit Select
                        Case Else
                            Exit Select
                    End Select
                Next
            End If
        End If
        Return intPutCount
    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered, and every other mode counts
    ''' as sendable.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True

        End Select

    End Function

    ''' <summary>
    ''' Copies a V612 entry member by member into dest, creating dest when it is Nothing, and
    ''' returns that same instance. The nested objects reached through With, such as
    ''' SendConfiguration, FaxConfiguration and their children, are not created here, so they must
    ''' already exist on dest. Only ReferLicence is replaced with a new object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo

            .Name = source.Name

            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse

            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is rebuilt rather than copied: UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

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
                        ' Line is copied first. Then, if the source Line is "Line3" or
                        ' "Line4", CommLine is set to "None".
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            ' The test uses String.Equals, which is case-sensitive, so only the
                            ' exact strings "Line3" and "Line4" take this branch. It also needs
                            ' the source Line to be non-Nothing, since Equals is called on it.
                            .CommLine = "None"
                        End If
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
                            ' Each resolution value goes through ChengeBoolean, so an empty value
                            ' becomes False instead of being handed to CBool.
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

            ' The edit flag is mapped between the two versions' edit-flag enum types rather than
            ' assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Treats an empty string as False and hands anything else to CBool. For example, "True" gives
    ''' True and "0" gives False, while text that CBool cannot read raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' DataObjectV612のリストをV422のリストへ変換します
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this converts every source entry, with no send-mode filter, and
        ' each one goes through the reflection-based overload below.
        Dim tempList As New DataObjectV422.Device.Address.CAbbrCollection()

        For Each Item As DataObjectV612.Device.Address.CAbbr In sourceList
            ' CAbbr.Convert(Item) resolves to the single-entry overload.
            tempList.Add(CAbbr.Convert(Item))
        Next

        Return tempList
    End Function


    ''' <summary>
    ''' DataObjectV612からV422へ変換します。<BR/>
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <returns>変換後のデータ</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
        Dim dest As New DataObjectV422.Device.Address.CAbbr()
        ' SetDefault(True) fills the V422 object first, so any member the reflection copy does not
        ' match keeps its default value.
        dest.SetDefault(True)
        ' Transfer takes its destination ByRef As Object, so the typed dest is passed through an
        ' Object variable. Both refer to the same instance, so dest sees every copied value.
        Dim tmp As Object = dest

        CTransferByReflection.Transfer(source, tmp)

        ' Set explicitly after Transfer, so the flag always passes through GetEditFlag's mapping
        ' between the two versions' edit-flag enums.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
