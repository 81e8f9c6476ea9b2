' Converts address-book abbreviation entries from the V345 data objects to the V53 ones, either by
' building a new V53 collection or by overwriting free slots in an existing one. CreateCollection
' and MoveCollection both filter items through IsEnableSendMode and copy each kept item field by
' field with ConvertItem. ConvertItem creates the target entry when none is given and maps the
' edit flag through CCommon.GetEditFlag. MoveCollection reuses destination entries marked Deleted
' or Registered from a start index, and each reused slot keeps its own AbbrNo. The Convert
' overloads take a different route: they apply no send-mode filter, set defaults first and then
' use a reflection-based transfer.
Imports V345Address = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports V345Common = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V345toV53.Common

Namespace V345toV53.Address
    Public Class CAbbr
        ''' <summary>
        ''' Copy destination setting
        ''' </summary>
        ''' <param name="sourceList">Copy source</param>
        ''' <returns>Return copy destination</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V345Address.CAbbrCollection) As V53Address.CAbbrCollection
            ' The result holds only entries whose send mode passes IsEnableSendMode, in source
            ' order; an empty source gives an empty collection.
            Dim tmpCollection As V53Address.CAbbrCollection = New V53Address.CAbbrCollection()

            For Each item As V345Address.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    ' Nothing is passed as the target, so ConvertItem builds a fresh V53 entry;
                    ' its return value, not the ByRef argument, is what gets added.
                    tmpCollection.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return tmpCollection
        End Function

        ''' <summary>
        ''' Values are copied for each item
        ''' </summary>
        ''' <param name="sourceList">Copy source</param>
        ''' <param name="destList">Copy destination</param>
        ''' <param name="intStartIndex">Copy start position</param>
        ''' <returns>Number of items after copy destination copy</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V345Address.CAbbrCollection, _
                                         ByRef destList As V53Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer = 0
            ' Holds the destination positions that may be overwritten, in ascending order; it
            ' stays Nothing until the first free slot is found, and ReDim Preserve then grows it
            ' one element at a time.
            Dim tmpArrayIndex() As Integer = Nothing
            ' Holds the count of free slots found, which is also the next index to fill in
            ' tmpArrayIndex.
            Dim tmpMaxIndex As Integer = 0
            ' Points to the next free slot to fill; it ends as the number of slots written and is
            ' returned.
            Dim indexDestList As Integer = 0

            '2) Destination is Delete ,add to destination
            If intStartIndex < destList.Count Then
                ' Only positions from intStartIndex onward are scanned; if intStartIndex is at or
                ' past destList.Count, nothing is scanned and the method returns 0. Example: a
                ' destList of 5 entries, intStartIndex 2, and flags Deleted, Appended, Registered
                ' at positions 2 to 4 give tmpArrayIndex {2, 4} and tmpMaxIndex 2.
                For i = intStartIndex To destList.Count - 1
                    ' Only entries marked Deleted or Registered count as free slots; Appended or
                    ' Modified destination entries are left untouched.
                    Select Case destList(i).EditFlag
                        Case V53Common.CEnumDefine.EEditFlag.Deleted, _
                         V53Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve tmpArrayIndex(tmpMaxIndex)
                            tmpArrayIndex(tmpMaxIndex) = i
                            tmpMaxIndex += 1
                    End Select
                Next

                If tmpMaxIndex > 0 Then
                    ' Continuing the example, a Modified source entry fills position 2, a Deleted
                    ' source entry is passed over by the Select, and an Appended one fills
                    ' position 4, so 2 is returned.
                    For Each item As V345Address.CAbbr In sourceList
                        Select Case item.EditFlag
                            ' Source entries with any flag other than these three, Deleted
                            ' included, are never copied.
                            Case V345Common.CEnumDefine.EEditFlag.Appended, _
                                V345Common.CEnumDefine.EEditFlag.Modified, _
                                V345Common.CEnumDefine.EEditFlag.Registered
                                ' Skipped send modes use no slot either. The slot index advances
                                ' only when a slot is really written. If more items qualify than
                                ' there are free slots, the items beyond them are not carried over.
                                If IsEnableSendMode(item) AndAlso indexDestList < tmpMaxIndex Then
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and restored after the
                                    ' copy; the nested SendConfiguration.AddressInfo.AbbrNo still
                                    ' takes the source's value.
                                    Dim strAbbrNo As String = destList.Item(tmpArrayIndex(indexDestList)).AbbrNo
                                    ' The existing destination entry is updated in place, and the
                                    ' other fields ConvertItem writes, EditFlag included, come
                                    ' from the source.
                                    ConvertItem(item, destList.Item(tmpArrayIndex(indexDestList)))
                                    destList.Item(tmpArrayIndex(indexDestList)).AbbrNo = strAbbrNo
                                    indexDestList += 1
                                End If
                        End Select
                    Next
                End If

            End If

            ' The value is the number of destination slots written, not the size of destList,
            ' which this method never changes.
            Return indexDestList
        End Function

        ''' <summary>
        ''' Except unusable set
        ''' </summary>
        ''' <param name="source">setting information</param>
        ''' <returns>usability</returns>
        Private Shared Function IsEnableSendMode(ByVal source As V345Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode makes an entry unusable; every other mode returns
            ' True, so CreateCollection and MoveCollection keep the entry.
            Select Case source.WhatIsMySendMode()
                Case V345Common.CEnumDefine.SendModeType.NotRegistered, _
                    V345Common.CEnumDefine.SendModeType.NotRegistered, _
                    V345Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' A new destination setting is added and returned
        ''' </summary>
        ''' <param name="source">setting information of copy source</param>
        ''' <param name="dest">setting information of copy destination</param>
        ''' <returns>setting information after copy destination copy</returns>
        Public Shared Function ConvertItem(ByVal source As V345Address.CAbbr, ByRef dest As V53Address.CAbbr) As V53Address.CAbbr
            ' When no target is given, a new entry is made; because dest is ByRef, a caller's
            ' variable then refers to that entry as well as the return value. When an existing
            ' entry is passed, fields not set below keep their previous values.
            If dest Is Nothing Then dest = New V53Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'Refer Licence
                .ReferLicence = New V53Address.Parameter.CReferLicence()
                ' ReferLicence is replaced with a new object whose use mode and group number are
                ' fixed values; only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                'SendConfiguration
                With .SendConfiguration
                    ' SendConfiguration and the nested objects below are written into, not
                    ' created, so they must already exist on dest; only the listed fields are
                    ' copied.
                    .SendGroup = source.SendConfiguration.SendGroup
                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    'Address information
                    With .AddressInfo
                        ' Every destination kind is copied whichever SendMode is chosen, so the
                        ' entry keeps the FTP, SMB, WebDAV and fax details it held in V345.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FTP Server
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
                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'ネットワークFAX
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'IFax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SipFax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddressFax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' AbbrNo and GroupAbbrNo inside AddressInfo are copied as they are;
                        ' MoveCollection restores only the top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME fields are copied one by one into the existing SmimeSetting,
                        ' while SmimeData is taken as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FaxConfiguration

                With .FaxConfiguration
                    ' FaxConfiguration copies only the listed fields of each sub-object, and the
                    ' same rule holds: those sub-objects must already exist on dest.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '2012.12.02 NO.340 #3747 Label of Fax COM mode setting not right
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        '2014.01.17 #19279 For redmine  #14521 fixed bug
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
                        'Timer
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
                    '2016/01/25 Changed Start ---->
                    'Bug #44647 Cannot find IFAXMODE
                    'Bug #45425 The initial value of IFaxMode is not correct when import CSV in Address book
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '200 Resol200_100-item create of Iface Tag
                            With .ResolutionCapability
                                ' The V345 resolution values are strings while V53 uses Booleans,
                                ' so each passes through ChengeBoolean; an empty value becomes
                                ' False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                '2012.07.04 Add 600dpi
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
                    '2016/01/25 Changed End ---->
                End With

                ' The edit flag is mapped through CCommon.GetEditFlag because V345 and V53 each
                ' define their own EEditFlag enum.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        '2016/01/25 Added Start
        'Bug #44647 Cannot find IFAXMODE
        'Bug #45425 The initial value of IFaxMode is not correct when import CSV in Address book

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False without calling CBool, and so does Nothing, which Visual
            ' Basic compares equal to an empty string.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts text such as "True" or "False" in any case; text it cannot convert
                ' raises InvalidCastException, which is not caught here.
                Return CBool(strParam)
            End If
        End Function
        '2016/01/25 Added End

        ''' <summary>
        ''' Copy destination setting
        ''' </summary>
        ''' <param name="sourceList">Copy source</param>
        ''' <returns>Return copy destination</returns>
        Public Shared Function Convert(ByVal sourceList As V345Address.CAbbrCollection) As V53Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry with no send-mode filter,
            ' and it uses reflection instead of ConvertItem.
            Dim tmpCollection As V53Address.CAbbrCollection = New V53Address.CAbbrCollection()

            For Each item As V345Address.CAbbr In sourceList
                tmpCollection.Add(Convert(item))
            Next

            Return tmpCollection
        End Function

        ''' <summary>
        ''' Values are copied for each item
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <returns>Copy destination</returns>
        Public Shared Function Convert(ByVal source As V345Address.CAbbr) As V53Address.CAbbr
            Dim dest As V53Address.CAbbr = New V53Address.CAbbr()
            dest.SetDefault(True) 'for fixing copy address setting to Multitiff/AIP but not working
            ' Properties the reflection transfer does not fill keep the values SetDefault gave
            ' them.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after the transfer, so the mapped value is the one kept whatever the
            ' transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
