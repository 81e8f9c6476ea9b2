' Converts address-book abbreviation entries from V30 data objects into V50 data objects.
' CreateCollection builds a new V50 collection from every source entry whose send mode
' IsEnableSendMode accepts. MoveCollection instead writes converted source entries into existing
' destination slots flagged Appended or Modified, starting at a given index. Both routes go
' through ConvertItem, which copies the entry field by field, fills the refer-licence block with
' fixed values apart from the level, and maps the edit flag through Common.CCommon.GetEditFlag. No
' shared state is kept, and each call works only on the objects it is given.
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V30toV50.Address
    Public Class CAbbr

        ''' <summary>
        ''' Source order is kept and skipped entries leave no gap, so an empty source gives an empty
        ''' collection. Each kept entry becomes a new V50 object because ConvertItem receives
        ''' Nothing as its destination.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) _
                                               As DataObjectV50.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV50.Device.Address.CAbbrCollection

            For Each source As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Works in two passes. First it records the positions, from intStartIndex to the end of
        ''' destList, whose V50 flag is Appended or Modified. Then it fills those positions in order
        ''' with each enabled source entry flagged Registered, Appended or Deleted. Example:
        ''' destination flags from index 1 are Appended, Registered, Modified, Appended, which gives
        ''' slots 1, 3 and 4. Source entries Registered (enabled), Modified, Deleted (enabled),
        ''' Appended (disabled), Registered (enabled) then fill slots 1, 3 and 4, and the method
        ''' returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                             ) As Integer
            Dim idx As Integer
            ' Grows by one element per qualifying slot through ReDim Preserve and stays Nothing
            ' when no slot qualifies, which is why the second pass is guarded by intIndexCount.
            Dim intIndexList As Integer() = Nothing
            Dim intIndexCount As Integer = 0
            ' Counts converted entries and also serves as the cursor into intIndexList, so the
            ' guard below keeps it from exceeding intIndexCount.
            Dim intCount As Integer = 0

            ' When intStartIndex is beyond the last index of destList, nothing is touched and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                For idx = intStartIndex To destList.Count - 1
                    ' Destination flags are compared with the V50 CEnumDefine. The source flags
                    ' further down use the unqualified CEnumDefine, which comes from the v3
                    ' Device.Common import.
                    Select Case destList(idx).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intIndexList(intIndexCount)
                            intIndexList(intIndexCount) = idx
                            intIndexCount += 1
                        Case Else
                            '処理しない
                    End Select
                Next

                If intIndexCount > 0 Then
                    ' Qualifying source entries beyond the collected slots are not transferred.
                    For Each source As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Registered and Deleted source entries also take a slot, not only
                            ' Appended ones, so what lands in a slot depends on the order of
                            ' sourceList rather than on matching flags.
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(source) AndAlso intCount < intIndexCount Then
                                    '挿入・削除のデータで有効なデータを転送する
                                    ConvertItem(source, destList(intIndexList(intCount)))
                                    intCount += 1
                                End If
                            Case CEnumDefine.EEditFlag.Modified
                                '修正は何もしない
                                Exit Select
                        End Select
                    Next
                End If
            End If
            Return intCount
        End Function

        ''' <summary>
        ''' Decides from the value returned by WhatIsMySendMode whether an entry may be transferred:
        ''' the None value gives False and any other value gives True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            Dim retSendMode As Boolean

            Select Case source.WhatIsMySendMode()
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.None, _
                     v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.None, _
                     v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.None
                    retSendMode = False
                Case Else
                    retSendMode = True
            End Select
            Return retSendMode
        End Function

        ''' <summary>
        ''' When dest is Nothing, a new V50 entry is created and, since dest is ByRef, assigned back
        ''' to the caller's variable; otherwise the given object is filled in place. The same object
        ''' is returned either way. Nested blocks such as SendConfiguration and FaxConfiguration are
        ''' filled through objects dest and source already hold, so those blocks must not be Nothing
        ''' or the With blocks throw.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV50.Device.Address.CAbbr _
                                          ) As DataObjectV50.Device.Address.CAbbr
            Dim retVal As DataObjectV50.Device.Address.CAbbr

            If dest Is Nothing Then dest = New DataObjectV50.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than filled in place, so any
                ' refer-licence values already on dest are discarded. UseReferLicence is always
                ' "Level" and ReferGroupNo always "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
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
                    ' Each address sub-block (email, FTP, SMB, box, fax, Internet fax, SIP fax,
                    ' IP-address fax) is copied member by member, so a member that is not listed
                    ' keeps whatever dest already held.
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
                        ' These numbers belong to the AddressInfo block and are separate from the
                        ' entry-level AbbrNo copied at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        With .WebDavMode
                        End With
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
                            ' The Internet-fax capability and resolution values pass through
                            ' Common.CCommon.ChengeBoolean before being stored in the Is-prefixed
                            ' V50 members, whereas the paper-width and compression flags below are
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

                ' The edit flag is set last, mapped from the V30 enum to the V50 one, so in
                ' MoveCollection it replaces the Appended or Modified flag that made the slot
                ' qualify.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            retVal = dest

            Return retVal
        End Function
    End Class
End Namespace
