' Converts V41 address-book abbreviation entries into V72 ones, either field by field or through a
' reflection-based copy. CreateCollection and MoveCollection both filter V41 entries through
' IsEnableSendMode and pass each remaining entry to ConvertItem. CreateCollection builds fresh V72
' objects, while MoveCollection overwrites V72 entries already flagged Modified or Appended.
' ConvertItem fills a given or new V72 object and maps the edit flag last. The two Convert
' overloads work differently: they convert every entry without filtering, starting from
' SetDefault(True) and copying properties with CTransferByReflection.
Option Strict On
Option Explicit On
Imports OBJV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports OBJV41A = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports OBJV72A = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports OBJC41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports OBJV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V41toV72.Address
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so there is no shared state and the
    ''' methods can be called in any order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Create V72 Abbr CollectionData from V41 Abbr CollectionData
        ''' </summary>
        ''' <param name="sourceList">V41 Abbr CollectionData</param>
        ''' <returns>V72 Abbr CollectionData</returns>
        ''' <remarks>SendMode except Network and P2pAdd is only converted.</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As OBJV41A.CAbbrCollection) As OBJV72A.CAbbrCollection
            ' An empty source collection yields an empty result.
            Dim listConverted As New OBJV72A.CAbbrCollection
            For Each source As OBJV41A.CAbbr In sourceList
                ' Entries whose send mode is FAX, NONE or NotRegistered are dropped. The result
                ' can therefore be shorter than the source, and its positions need not match
                ' source positions.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing as dest makes ConvertItem allocate a new V72 object, which
                    ' it returns and which is added here.
                    listConverted.Add(ConvertItem(source, CType(Nothing, OBJV72A.CAbbr)))
                End If
            Next
            Return listConverted
        End Function


        ''' <summary>
        ''' Update current V72 Abbr CollectionData by send(v41) side Abbr CollectionData
        ''' </summary>
        ''' <param name="sourceList">V41 Abbr CollectionData</param>
        ''' <param name="destList">V7X Abbr CollectionData</param>
        ''' <param name="intStartIndex">Start index of item EditFlag=Modified and Add(4) in current v72 Abbr CollectionData</param> 
        ''' <returns>consumer item Count</returns>
        Public Shared Function MoveCollection(ByVal sourceList As OBJV41A.CAbbrCollection, ByRef destList As OBJV72A.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer = 0 'Number of index item
            ' Grows by one element per match through ReDim Preserve and stays Nothing when nothing
            ' matches. It is only read when intCount is greater than 0.
            Dim arrayIndex() As Integer = Nothing 'Hold index of item EditFlag=Modified and Add(4)
            Dim intIndex As Integer = 0 'Offset of array index

            ' When intStartIndex is at or beyond the end of destList, nothing is scanned or
            ' changed and the function returns 0.
            If intStartIndex < destList.Count Then
                ' Example: with five dest items, intStartIndex = 2 and items 2 and 4 flagged
                ' Modified, arrayIndex becomes {2, 4} and intCount becomes 2. Items before the
                ' start index are never looked at.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case OBJV72.Device.Common.CEnumDefine.EEditFlag.Modified, OBJV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve arrayIndex(intCount)
                            arrayIndex(intCount) = i
                            intCount = intCount + 1
                    End Select
                Next

                'When EditFlag=Modified or Add  item exists in v72 CollectionData then update this item.
                If (intCount > 0) Then

                    'Only item that be supported send mode. 
                    For Each source As OBJV41A.CAbbr In sourceList
                        ' Source entries with any other edit flag are skipped and do not use up a
                        ' slot.
                        Select Case source.EditFlag
                            Case OBJV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    OBJV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    OBJV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(source) Then
                                    ' Overwrites the existing V72 object in place, and properties
                                    ' ConvertItem does not set keep their current values. Once
                                    ' every collected slot is filled, the remaining source items
                                    ' are not moved.
                                    If intIndex >= intCount Then Exit For
                                    ' Slots are used in ascending index order, so the nth
                                    ' qualifying source overwrites the nth collected dest item.
                                    ' Continuing the example, three qualifying sources fill items
                                    ' 2 and 4, and the third stops the loop. ConvertItem also
                                    ' rewrites the dest item's EditFlag from the source flag.
                                    ConvertItem(source, destList.Item(arrayIndex(intIndex)))
                                    intIndex += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Returns how many dest items were overwritten. This is at most intCount, and 0 when
            ' there is no slot or no qualifying source.
            Return intIndex
        End Function

        ''' <summary>
        ''' return whether the SendMode is converted.
        ''' </summary>
        ''' <param name="source">V41 Abbr Data</param>
        ''' <returns>True or False</returns>
        Private Shared Function IsEnableSendMode(ByVal source As OBJV41A.CAbbr) As Boolean
            ' FAX, NONE and NotRegistered are rejected. Any other value falls through to Case Else
            ' and is accepted.
            Select Case source.WhatIsMySendMode()
                Case OBJC41.CEnumDefine.SendModeType.FAX, OBJC41.CEnumDefine.SendModeType.NONE, OBJC41.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' DV41 Abbr Object change to DV72 Abbr Object
        ''' </summary>
        ''' <param name="source">Object DV41 Abbr</param>
        ''' <param name="dest">Object DV72 Abbr</param>
        Public Shared Function ConvertItem(ByVal source As OBJV41A.CAbbr, ByRef dest As OBJV72A.CAbbr) As OBJV72A.CAbbr

            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable as well as in the return value. A non-null dest is modified in
            ' place.
            If dest Is Nothing Then
                dest = New OBJV72A.CAbbr
            End If

            'source -> dest
            With dest
                ' Top-level fields are copied straight across. Every assignment below reads
                ' through source and its nested objects, so those must be non-null.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object, so any licence data on a reused
                ' dest is discarded. UseReferLicence is fixed to "Level" and ReferGroupNo to "0";
                ' only the level comes from source.
                .ReferLicence = New OBJV72.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into sub-objects that dest must already hold, such
                ' as SendConfiguration and its AddressInfo, since none of them are created here.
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
                        ' Settings for every destination mode are copied whatever SendMode says,
                        ' so FTP, SMB, box, fax and WebDAV details all carry over.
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

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'V40 add
                With .FaxConfiguration
                    ' Fax configuration is copied member by member in the same way: the network
                    ' fax model, then the common, send and internet fax capability groups.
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

                    'V40 add
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                ' Timer hour and minute are copied as they are, with no range
                                ' check.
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
                                ' V41 holds these resolution flags as strings while V72 uses
                                ' Boolean, so each value goes through ChengeBoolean, where an
                                ' empty string becomes False.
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

                ' The edit flag is translated through GetEditFlag rather than assigned directly,
                ' since the V41 and V72 EEditFlag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same instance that dest now refers to.
            Return dest

        End Function
        ''' <summary>
        ''' Empty text, or Nothing (which VB string comparison treats as equal to ""), gives False.
        ''' Otherwise CBool parses the text: "True" and "False" in any letter case and numeric
        ''' strings (nonzero is True) work, and any other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' CAbbrCollectionをDV41 → DV72対応へ変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>重複チェックを行わない。</remarks>
        Public Shared Function Convert(ByVal sourceList As OBJV41A.CAbbrCollection) As OBJV72A.CAbbrCollection

            ' Unlike CreateCollection, this keeps every entry, FAX and unregistered ones included,
            ' giving one output item per input item in the same order.
            Dim listConverted As New OBJV72A.CAbbrCollection

            For Each source As OBJV41A.CAbbr In sourceList

                listConverted.Add(Convert(source))

            Next

            Return listConverted

        End Function

        ''' <summary>
        ''' CAbbrをDV41→DV72対応版へ変換する。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>生成後、DefaultセットしてからSourceのプロパティをCopyする。</remarks>
        Public Shared Function Convert(ByVal source As OBJV41A.CAbbr) As OBJV72A.CAbbr

            ' Any V72 property that Transfer leaves untouched therefore keeps the value SetDefault
            ' gave it.
            Dim dest As New OBJV72A.CAbbr
            dest.SetDefault(True)

            ' This path does not call ConvertItem, so ConvertItem's fixed ReferLicence values are
            ' not applied here.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is set after the transfer, so the mapped value replaces whatever Transfer
            ' may have written to it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
