' Converts address-book abbreviation entries from the V3.2 data objects to the V7.2 ones. It can
' build a fresh V7.2 collection, or it can write V3.2 entries over selected slots of an existing
' V7.2 collection. Both paths drop entries whose send mode fails IsEnableSendMode and hand each
' remaining entry to ConvertItem, which copies the field tree property by property. ConvertItem
' creates a destination item only when given Nothing and otherwise overwrites the one passed in,
' which is how MoveCollection fills existing slots in place.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V32toV72.Address

    ''' <summary>
    ''' Convert class of abbr
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Convert AbbrList from V3.2 to V7.2
        ''' </summary>
        ''' <param name="sourceList">Source Abbr list</param>
        ''' <returns>Result V7.2 Abbr list</returns>
        ''' <remarks></remarks>
        '''
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            Dim abbr As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection

            ' Source order is kept, and filtered-out entries leave no gap, so destination indexes
            ' stop matching source indexes once anything is skipped. An empty source yields an
            ' empty collection.
            For Each abbr In sourceList
                If IsEnableSendMode(abbr) = True Then
                    ' Passing Nothing makes ConvertItem allocate a new V7.2 item for every
                    ' accepted entry, so this path only ever adds.
                    destList.Add(ConvertItem(abbr, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Move Abbr List from Source to Destination List by Edit Flag
        ''' </summary>
        ''' <param name="sourceList">Source Abbr List</param>
        ''' <param name="destList">Destination Abbr List</param>
        ''' <param name="intStartIndex">start index of destination List ( this */param/* will > 0 if exist any Restore Items in Dest List )</param>
        ''' <returns>index of Source, increase as index of Destination. Return -1 if error.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, _
                                    ByVal intStartIndex As Integer) As Integer
            Const FUNCTION_NAME As String = "MoveCollection"
            Dim abbr As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            ' arrIndex collects the destination indexes of the slots to fill, in ascending order,
            ' and iTempCount holds how many have been collected.
            Dim arrIndex() As Integer = Nothing
            Dim iTempCount As Integer = 0
            Dim iIndex As Integer
            Dim iResult As Integer = 0 ' Increase as Index of Destination

            ' Gets index of restore items in Destination List
            With destList
                ' The move runs only when the start index is at most the last destination index. For
                ' example, with 5 destination items a start index of 5 or more returns 0 and
                ' leaves the list unchanged.
                If intStartIndex < .Count Then
                    For iIndex = intStartIndex To .Count - 1
                        ' Get Index of Restore Items. Restore Item with flag = Edit or Add
                        Select Case .Item(iIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Move this Item to Destination
                                ReDim Preserve arrIndex(iTempCount)
                                arrIndex(iTempCount) = iIndex
                                iTempCount = iTempCount + 1
                        End Select
                    Next

                    ' When no slot was found, nothing is converted and the function returns 0.
                    If iTempCount > 0 Then
                        ' Move Items from Source List to Destination
                        For Each abbr In sourceList
                            ' A source entry is used only if its V3.2 flag is Registered, Modified
                            ' or Appended and its send mode passes IsEnableSendMode. The nth such
                            ' entry is written into the nth slot.
                            Select Case abbr.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended

                                    If IsEnableSendMode(abbr) = True Then
                                        ' Stops once every slot has been filled, so surplus source
                                        ' entries are ignored. Tracing slots {3, 4} with three
                                        ' usable source entries: the first overwrites item 3, the
                                        ' second overwrites item 4, and the third reaches this
                                        ' exit with iResult already at 2.
                                        If iResult >= iTempCount Then Exit For
                                        ' The existing destination item is passed in, so its
                                        ' fields are overwritten rather than a new item being
                                        ' added. This method never changes the collection's count.
                                        ConvertItem(abbr, .Item(arrIndex(iResult)))
                                        iResult = iResult + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots actually filled. It is lower than iTempCount when
            ' the source runs out of usable entries.
            Return iResult

        End Function

        ''' <summary>
        ''' check send mode can be converted
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' The mode comes from the source item's WhatIsMySendMode. The check returns False only
            ' when that mode is NotRegistered and True for any other mode.
            Dim wSendMode As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            'If Send Mode is SendModeType.SmbMode then remove the data.
            If wSendMode = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
                wSendMode = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered OrElse _
                wSendMode = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Convert Abbr Item from V3.2 to V7.2
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        ''' <returns>Result Item</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr

            ' When dest is Nothing a new V7.2 item is created, and because dest is ByRef the
            ' caller's variable receives it too. A non-Nothing dest is reused and has its fields
            ' overwritten.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr()
            End If

            ' Every nested source object is dereferenced without a null check, so the source entry
            ' must carry its refer-licence, send and fax sub-objects. The nested destination
            ' objects must likewise already exist on dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Add new property of v4.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced with a new object even when dest already had one. Only
                ' ReferPossibleLevel comes from the source, while UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                        ' Settings for every address type (email, FTP, SMB, box, fax, Internet
                        ' fax, SIP fax, IP-address fax and WebDAV) are copied whichever SendMode
                        ' is selected, so the unselected modes also carry their V3.2 values
                        ' across.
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With
                ' Fax configuration is copied the same way, covering the network fax model, the
                ' common fax options, the send options and the Internet-fax capabilities.
                With .FaxConfiguration

                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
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
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend ' default: False
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend ' default: False
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend ' default: False
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode ' default: False
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend ' default: False
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable ' default: False
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour ' default: 0
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute ' default: 0
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB ' default: Empty
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD ' default: Empty
                    End With
                    With .IfaxMode
                        With .Capability
                            ' The V3.2 capability values in this group and the resolution group
                            ' are passed through Common.CCommon.ChengeBoolean before landing in
                            ' the Is-prefixed V7.2 properties. The paper and compression flags
                            ' below are assigned directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability) 'default: False
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100) 'default: False
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200) 'default: False
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300) 'default: False
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400) 'default: False
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600) 'default: False
                            End With
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 'default: False
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 'default: False
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 'default: False
                            End With
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh 'default: False
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr 'default: False
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr 'default: False
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig 'default: False
                            End With
                        End With
                    End With
                End With
                ' The V3.2 and V7.2 edit flags are different enum types, so
                ' Common.CCommon.GetEditFlag maps one onto the other instead of assigning
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one left in dest, so callers may use either.
            Return dest

        End Function

    End Class

End Namespace
