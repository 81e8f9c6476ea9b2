' Converts V34 address-book abbreviation entries into V70 entries. CreateCollection builds a fresh
' V70 collection. MoveCollection instead writes into slots of an existing V70 collection that are
' flagged as appended or modified. Both skip entries whose send mode is not registered, using
' IsEnableSendMode, and both do the per-entry copy through ConvertItem. ConvertItem copies field
' by field, filling the V70 object it is given in place or creating one when none is passed.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter

Namespace V34toV70.Address

#Region "CAbbr"

    Public Class CAbbr

        ''' <summary>
        ''' Walks the source in order and adds a newly created V70 entry for each item that passes
        ''' IsEnableSendMode. Entries with an unregistered send mode are dropped, so positions in
        ''' the result can differ from those in the source. An empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV70.Device.Address.CAbbrCollection
            For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new V70 object for each kept
                    ' entry.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V70 entries rather than adding new ones. It first gathers the
        ''' positions, from intStartIndex onward, of entries whose EditFlag is Appended or Modified.
        ''' It then copies eligible source entries into those positions one by one and returns how
        ''' many were written. destList itself is not replaced; only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV70.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the dest positions to reuse. It stays unallocated when no item qualifies,
            ' which is why the second pass only runs when Editcount is above zero.
            Dim list() As Integer
            Dim Editcount As Integer = 0
            Dim insertCount As Integer = 0
            ' Nothing is done and 0 is returned unless intStartIndex lies at or before the last
            ' dest index; with four items only 0, 1, 2 and 3 pass.
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified   '更新または追加対象の場合
                                ' Grows the array by one slot per qualifying item while keeping
                                ' earlier positions, so list(k) is the k-th qualifying index in
                                ' ascending order.
                                ReDim Preserve list(Editcount)
                                list(Editcount) = i
                                Editcount = Editcount + 1
                        End Select
                    Next
                    If Editcount > 0 Then
                        ' Example: with dest flags Registered, Appended, Modified, Appended and
                        ' intStartIndex 1, list holds 1, 2, 3. If five source entries pass both
                        ' checks, the first three are written to positions 1, 2 and 3, the loop
                        ' exits at the fourth, and 3 is returned. Fewer eligible sources leave the
                        ' remaining slots untouched.
                        For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                ' Only source entries flagged Registered or Deleted are taken;
                                ' entries with other flags are passed over without using a slot.
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(source) Then     'Faxが含まれるのを除く
                                        ' Stops once every collected slot has been filled, so
                                        ' insertCount never exceeds Editcount.
                                        If insertCount >= Editcount Then Exit For
                                        ' The existing item is passed as dest, so ConvertItem
                                        ' overwrites its fields, including EditFlag, instead of
                                        ' creating a new object.
                                        ConvertItem(source, .Item(list(insertCount)))
                                        insertCount = insertCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End With
            End If
            Return insertCount
        End Function

        ''' <summary>
        ''' Returns False only when the entry reports the NotRegistered send mode and True for every
        ''' other mode. Both collection methods use it to decide which entries are converted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the caller's variable receives the
        ''' newly created object as well as the return value. Fields not assigned here keep whatever
        ''' value dest already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV70.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source, so any previous refer settings on dest are discarded.
                .ReferLicence = New CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' The send configuration and its nested modes are written into dest's existing
                ' sub-objects. None of them are created here, so they must already exist on dest.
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
                        ' The fax, Ifax, SIP fax and IP-address fax destinations are each copied
                        ' into their own mode object, whichever SendMode was copied above.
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.sendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.sendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.sendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.sendConfiguration.AddressInfo.SmimeSetting.CertData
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
                    With .IfaxMode.Capability
                        ' The Ifax capability and resolution values pass through
                        ' Common.CCommon.ChengeBoolean before being stored in the Is-prefixed V70
                        ' flags. The paper and compression flags below are copied directly.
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
                ' EditFlag is mapped through Common.CCommon.GetEditFlag rather than copied, and it
                ' is set last, after all other fields.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)   '新DeviceDataVersionのCAbbrオブジェクトタイプのEditFlagと比較し
            End With
            Return dest
        End Function

        End Class

#End Region

End Namespace
