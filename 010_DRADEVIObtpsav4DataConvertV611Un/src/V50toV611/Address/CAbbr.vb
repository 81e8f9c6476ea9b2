' Converts V50 abbreviated address entries into V611 ones, either as a fresh collection or by
' overwriting selected entries already in a V611 collection. CreateCollection and MoveCollection
' both filter sources through IsEnableSendMode and hand each kept entry to ConvertItem.
' ConvertItem copies the fields one by one into a new or supplied destination and maps the edit
' flag last. Convert takes a different path: it starts from V611 defaults and copies by
' reflection, with no send-mode filter. ChengeBoolean turns the V50 string resolution flags into
' the Booleans the V611 model expects.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Common

Namespace V50toV611.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V611 collection in source order, skipping every source whose send mode is
    ''' NotRegistered, so an empty source list yields an empty collection. Passing Nothing as dest
    ''' makes ConvertItem create each destination item.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV611.Device.Address.CAbbrCollection()
        For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) Then
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destination items, from intStartIndex on, that are flagged Appended or
    ''' Modified. They receive the converted V50 entries flagged Appended, Deleted or Modified,
    ''' destList is never resized, and the count of overwritten items is returned. Example: with
    ''' Count 5 and start 2, flags at 2..4 of Appended, another flag and Modified give slots {2, 4}.
    ''' Sources A Modified, B Deleted and C Appended, all sendable, then put A into slot 2 and B
    ''' into slot 4, skip C, and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Holds the indexes of qualifying destination items in ascending order. It stays
        ' unallocated when none qualify, which is why the source pass is guarded by
        ' intModifiedIndexNum > 0.
        Dim intDestArry As Integer()
        Dim intModifiedIndexNum As Integer
        Dim i As Integer
        Dim intMovedNum As Integer

        intModifiedIndexNum = 0
        intMovedNum = 0
        With destList
            ' When intStartIndex is not below Count, nothing is scanned and 0 is returned.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element per match while keeping earlier
                            ' entries, so its length always equals intModifiedIndexNum.
                            ReDim Preserve intDestArry(intModifiedIndexNum)
                            intDestArry(intModifiedIndexNum) = i
                            intModifiedIndexNum += 1
                    End Select
                Next
                If intModifiedIndexNum > 0 Then
                    ' Pairing is by position: the n-th qualifying source fills the n-th collected
                    ' slot, and Deleted sources take a slot too. If more sources qualify than
                    ' slots were collected, the sources beyond the last slot are skipped.
                    For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The send-mode check applies here too, so a Deleted or Modified
                                ' source whose send mode is NotRegistered consumes no slot.
                                If IsEnableSendMode(source) AndAlso intMovedNum < intModifiedIndexNum Then
                                    ' Because the destination item is not Nothing, ConvertItem
                                    ' writes into it in place, including its EditFlag, rather than
                                    ' creating a new item.
                                    ConvertItem(source, .Item(intDestArry(intMovedNum)))
                                    intMovedNum += 1
                                End If
                        End Select
                    Next
                End If

            End If
        End With

        Return intMovedNum

    End Function

    ''' <summary>
    ''' Returns False only when the V50 entry reports the NotRegistered send mode; every other mode
    ''' counts as sendable.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Copies a V50 entry field by field into dest, creating dest first when it is Nothing; because
    ''' dest is ByRef, the caller's variable then refers to the new object, which is also returned.
    ''' Nested parts such as SendConfiguration, FaxConfiguration and SmimeSetting are written into,
    ''' not created, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, _
                                   ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        If dest Is Nothing Then dest = New DataObjectV611.Device.Address.CAbbr()

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            '20130920 Add Start
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
            ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source,
            ' so any earlier licence values on a reused dest are discarded.
            .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            '20130920 Add E n d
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
                ' TargetAddressType and SendMode are copied as they stand, and every per-mode
                ' block below is copied whatever the send mode is.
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
                    ' The S/MIME setting fields are copied one by one into dest's existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            With .FaxConfiguration
                ' Every fax and Internet fax setting is copied whether or not the entry is a fax
                ' destination.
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
                            ' The V50 model holds these resolution flags as strings; ChengeBoolean
                            ' maps an empty string to False and converts any other text.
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
            ' The edit flag is mapped last through CCommon.GetEditFlag, so the V611 item carries
            ' the source's edit state rather than whatever flag dest had before.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Treats an empty string, and Nothing since it compares equal to "", as False. Any other value
    ''' goes through the VB String-to-Boolean conversion: "True" or "False" in any letter case
    ''' convert, as does a numeric string where zero means False, and other text throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If

        Return CType(strParam, Boolean)
    End Function

    ''' <summary>
    ''' Converts every entry in order with the reflection-based Convert, without the NotRegistered
    ''' filter that CreateCollection applies.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV611.Device.Address.CAbbrCollection()

        For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Starts from a V611 item reset by SetDefault(True) and then lets CTransferByReflection copy
    ''' the source's members onto it, so the transfer overrides the defaults. EditFlag is assigned
    ''' afterwards so the mapped flag is the one kept.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        Dim dest As DataObjectV611.Device.Address.CAbbr

        dest = New DataObjectV611.Device.Address.CAbbr()
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
