' Converts abbreviated-dial address entries from the V31 data object model to the V66 model.
' CreateCollection builds a fresh V66 collection. MoveCollection instead writes converted entries
' into existing V66 entries flagged Modified, from a start index onward. Both paths check each
' source entry with IsEnableSendMode, then pass it to ConvertItem, which fills a new or supplied
' V66 object field by field, so entries whose send mode is NotRegistered are converted by neither
' path.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Namespace V31toV66.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new V66 collection in source order, skipping entries rejected by IsEnableSendMode,
    ''' so the result can be shorter than sourceList and its positions need not match source
    ''' positions; an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As CAbbrCollection
        Dim destList As New CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
            If CAbbr.IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem allocate a new V66 entry for each accepted
                ' source item.
                destList.Add(CAbbr.ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses existing destination entries instead of adding new ones, and returns how many were
    ''' overwritten. Returns 0 when intStartIndex is not below destList.Count, or when no
    ''' reusable slot is found.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Holds the destination indexes of reusable slots and grows one element at a time through
        ' ReDim Preserve; it stays Nothing when no slot qualifies, which is why the intListIndex
        ' check guards its use.
        Dim EditFlagIndexList() As Integer = Nothing
        Dim intListIndex As Integer = 0
        Dim intCount As Integer = 0
        ' First pass: scan destList from intStartIndex to its last entry and record, in ascending
        ' order, every index whose EditFlag is Modified.
        If intStartIndex <= (destList.Count - 1) Then
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve EditFlagIndexList(intListIndex)
                        EditFlagIndexList(intListIndex) = i
                        intListIndex += 1
                    Case Else
                        ' nothing
                End Select
            Next
            ' Second pass: fill the recorded slots in order with changed source entries. Example:
            ' destList has 5 entries, intStartIndex is 2, and entries 2 and 4 are Modified, so
            ' EditFlagIndexList is {2, 4}; with three eligible changed source entries, the first
            ' overwrites entry 2, the second overwrites entry 4, the third hits the limit check,
            ' and the function returns 2.
            If intListIndex > 0 Then
                For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        ' Source entries with any other flag are passed over and use no slot; a
                        ' changed entry that IsEnableSendMode rejects also uses no slot.
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                            If IsEnableSendMode(source) Then
                                ' Stops once every recorded slot is filled; leftover eligible
                                ' source entries are not appended to destList.
                                If intCount >= intListIndex Then Exit For
                                ' The existing entry is not Nothing, so ConvertItem overwrites it
                                ' in place instead of allocating a new one.
                                CAbbr.ConvertItem(source, destList(EditFlagIndexList(intCount)))
                                intCount += 1
                            End If

                    End Select
                Next
            End If
        End If
        ' intCount is the number of slots overwritten and never exceeds intListIndex.
        Return intCount
    End Function

    ''' <summary>
    ''' Check whether the send mode of an entry can be converted
    ''' </summary>
    ''' <param name="source">Input of this funciton</param>
    ''' <returns>False for an excluded send mode, otherwise true</returns>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As Boolean
        ' Only the NotRegistered send mode is rejected; any other value returned by
        ' WhatIsMySendMode lets the entry through.
        Select Case source.WhatIsMySendMode()
            Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Copies one V31 entry into dest, creating dest when it is Nothing; because dest is ByRef, the
    ''' caller's variable then refers to the new object, which is also returned. Only the top-level
    ''' object is created here, while SendConfiguration, FaxConfiguration and their nested parts are
    ''' written into directly, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        If IsNothing(dest) Then
            'create
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced by a new object rather than updated. UseReferLicence
            ' is fixed to "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from
            ' the source, so any earlier reference licence on a reused entry is discarded.
            .ReferLicence = New CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Send settings are copied member by member, including every per-mode block (FTP, SMB,
            ' box, fax, Ifax, SIP fax, IP address fax) whatever SendMode is set, so on a reused
            ' entry each of these copied fields is overwritten.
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

                    ' The S/MIME address number, address type, certificate size and certificate
                    ' data are copied as separate values, and SmimeData is copied alongside them.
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
                        ' The Ifax capability and resolution values pass through
                        ' CCommon.ChengeBoolean before assignment, whereas the paper-width and
                        ' compression flags further down are assigned directly.
                        .IsIfaxCapability = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' EditFlag is set last, from CCommon.GetEditFlag applied to the source entry's flag.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V31toV66.Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

End Class
End Namespace
