' Converts address entries (CAbbr) from the v3 data objects to the v4 data objects, either into a
' new collection or into slots of an existing one. CreateCollection and MoveCollection both filter
' entries through IsEnableSendMode, dropping those whose send mode is NotRegistered, IpAddressFax
' or SipFax, and both hand each kept entry to ConvertItem. ConvertItem copies the entry field by
' field into the destination it is given, creating one when that is Nothing, and sets the
' destination's edit flag from the source flag. MoveCollection reuses destination entries already
' flagged Appended or Registered instead of adding new ones.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV612.Common

Namespace V31toV612.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new v4 list in source order with one entry for each source entry that passes
        ''' IsEnableSendMode. ConvertItem receives Nothing, so it allocates every destination entry.
        ''' An empty source gives an empty list. For example, three entries where the second has
        ''' SendModeType.SipFax give a two-entry list holding the first and third.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV612.Device.Address.CAbbrCollection
            Dim destList As New v4.DataObjectV612.Device.Address.CAbbrCollection
            For Each item As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Overwrites existing destination entries rather than adding any, and returns how many it
        ''' overwrote. destList is passed ByRef, but the method only writes into the entries it
        ''' already holds and never replaces the list itself.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByRef destList As v4.DataObjectV612.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer, cnt As Integer = 0
            ' index collects the destList positions that may be overwritten, and indexCount is its
            ' length. indexCnt counts how many of those positions have been used so far.
            Dim index() As Integer = Nothing, indexCount As Integer = 0, indexCnt As Integer = 0
            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned and the
                ' method returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' The Appended and Registered cases have empty bodies, so they leave the
                        ' Select and their position is recorded. Every other flag skips the
                        ' position.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve grows the array by one element and keeps the positions
                        ' already recorded.
                        ReDim Preserve index(indexCount)
                        index(indexCount) = i
                        indexCount += 1
                    Next
                    ' If no eligible slot was found, the source is not scanned at all.
                    If 0 < indexCount Then
                        For Each item As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                            ' Only source entries flagged Appended, Deleted or Modified are moved.
                            ' Entries with any other flag are ignored and use up no slot.
                            Select Case item.EditFlag
                                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Slots are filled in order until they run out, and any
                                    ' eligible source entries left over are not converted. For
                                    ' example, suppose destList has five entries, intStartIndex is
                                    ' 2, and positions 2 and 4 are Appended or Registered, so
                                    ' index = {2, 4}. Three eligible source entries then fill
                                    ' positions 2 and 4, the third is skipped, and the method
                                    ' returns 2.
                                    If indexCnt < indexCount AndAlso IsEnableSendMode(item) Then
                                        ' The slot's existing object is passed, so ConvertItem
                                        ' writes into it instead of allocating. This also replaces
                                        ' the slot's EditFlag with the flag converted from the
                                        ' source.
                                        ConvertItem(item, .Item(index(indexCnt)))
                                        indexCnt += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            Return indexCnt
        End Function
        ''' <summary>
        ''' Returns False only for NotRegistered, IpAddressFax and SipFax, and True for every other
        ''' send mode. Callers use it to leave such entries out of the converted lists.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV31.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.IpAddressFax _
                   , v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Performs no send-mode filtering itself, so a direct caller receives any entry converted.
        ''' When dest is Nothing, a new object is created and assigned back through the ByRef
        ''' parameter. The same object is also returned, so callers can use either.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v4.DataObjectV612.Device.Address.CAbbr) As v4.DataObjectV612.Device.Address.CAbbr
            If dest Is Nothing Then dest = New v4.DataObjectV612.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a fresh object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", whatever the source holds, and only
                ' ReferPossibleLevel is taken from the source.
                .ReferLicence = New v4.DataObjectV612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' This block and the nested With blocks below write into the sub-objects dest
                ' already holds rather than replacing them. Only the properties listed here are
                ' set; any others on a reused dest are left untouched by this method.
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
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            ' The Ifax capability and resolution values are passed through
                            ' CCommon.ChengeBoolean to fill the v4 Is* flags. The paper-width and
                            ' compression flags below are copied as they are.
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
                ' The edit flag is mapped through CCommon.GetEditFlag, not copied directly. It is
                ' set after all other fields.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class
End Namespace
