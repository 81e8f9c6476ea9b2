' Turns V4.01 abbreviated-address entries into V5.00 ones by two routes. CreateCollection and
' MoveCollection filter entries through IsEnableSendMode, which drops those whose send mode is
' Fax, SipFax or IPAddressFax. They fill destination objects with ConvertItem, which copies fields
' one by one and resets the refer licence. MoveCollection adds no entries; it overwrites
' destination entries flagged Appended or Modified, pairing them by position with qualifying
' source entries. The Convert overloads take every entry without the send-mode filter, start from
' defaults and copy through CTransferByReflection. In every route, Common.CCommon.GetEditFlag
' derives the V5.00 edit flag from the V4.01 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DataV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DataV401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DataV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V401toV50.Address
    Public Class CAbbr
        ''' <summary>
        ''' Create for Collection
        ''' </summary>
        ''' <param name="sourceList">origial list</param>
        ''' <returns>the new list for V5.00</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataV401.CAbbrCollection) As DataV50.CAbbrCollection
            ' Builds a fresh collection, and each kept source entry gets a new destination object
            ' because ConvertItem receives Nothing. An empty source yields an empty collection.
            ' Fax-type entries are left out, so the result can be shorter than sourceList.
            Dim destList As New DataV50.CAbbrCollection

            For Each item As DataV401.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' Convert a object from V4.01 to V5.00
        ''' </summary>
        ''' <param name="sourceList">List of V4.01 object</param>
        ''' <param name="destList">The list before convert</param>
        ''' <returns>Total item is moved</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataV401.CAbbrCollection, _
                                             ByRef destList As DataV50.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            ' i scans destList. j first counts the flagged destination slots, then counts the
            ' converted entries, and it is the value returned.
            Dim i, j As Integer
            ' arrIndex stays Nothing until the first flagged entry is found. The conversion step
            ' only runs when j > 0, so arrIndex is never read while it is Nothing.
            Dim arrIndex() As Integer = Nothing
            With destList
                j = 0
                ' The scan runs only when intStartIndex is not past the last index of destList.
                ' Otherwise nothing is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    'Create a array contain index of item need convert
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries marked Appended or Modified become targets, and
                        ' their positions are collected in order. Example: with Count = 5 and
                        ' intStartIndex = 2, if entries 2, 3 and 4 are Appended, Registered and
                        ' Modified, arrIndex becomes {2, 4} and j = 2.
                        If .Item(i).EditFlag = DataV50Common.CEnumDefine.EEditFlag.Appended Or _
                            .Item(i).EditFlag = DataV50Common.CEnumDefine.EEditFlag.Modified Then
                            ' The array grows by one slot per match and keeps the earlier indexes,
                            ' so its length equals j after each step.
                            ReDim Preserve arrIndex(j)
                            arrIndex(j) = i
                            j = j + 1
                        End If
                    Next
                    'Covert
                    If j > 0 Then
                        ' j is reused here: it is both the next free slot in arrIndex and the
                        ' count of converted entries.
                        j = 0
                        ' Entries are paired by position: the n-th qualifying source entry is
                        ' written into the n-th flagged destination entry. Both lists must
                        ' therefore hold them in the same order. Qualifying entries beyond the
                        ' slots in arrIndex are not converted.
                        For Each item As DataV401.CAbbr In sourceList
                            ' A source entry with any edit flag other than Registered, Appended or
                            ' Modified is skipped and takes no slot.
                            Select Case item.EditFlag
                                Case DataV401Common.CEnumDefine.EEditFlag.Registered, _
                                    DataV401Common.CEnumDefine.EEditFlag.Appended, _
                                    DataV401Common.CEnumDefine.EEditFlag.Modified
                                    ' Entries rejected by IsEnableSendMode also take no slot, so
                                    ' the next qualifying entry goes into the same destination
                                    ' position. Continuing the example, the first qualifying
                                    ' source entry is written into destList item 2 and the second
                                    ' into item 4. A third would be skipped because j would then
                                    ' equal arrIndex.Length.
                                    If IsEnableSendMode(item) AndAlso j < arrIndex.Length Then
                                        ' The destination entry already exists, so ConvertItem
                                        ' overwrites its fields in place instead of creating a new
                                        ' object.
                                        ConvertItem(item, .Item(arrIndex(j)))
                                        j = j + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of destination entries overwritten. It is 0 when intStartIndex is
            ' past the end or nothing is flagged, and it is never more than the number of flagged
            ' slots.
            Return j
        End Function
        ''' <summary>
        ''' Decides whether an entry is carried over by CreateCollection and MoveCollection. It
        ''' returns False for the Fax, SipFax and IPAddressFax send modes and True for every other
        ''' mode; the Convert overloads do not use it.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataV401.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DataV401Common.CEnumDefine.SendModeType.Fax, _
                    DataV401Common.CEnumDefine.SendModeType.SipFax, _
                    DataV401Common.CEnumDefine.SendModeType.IPAddressFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Copies a V4.01 entry into a V5.00 one field by field, fax settings included, and returns
        ''' the destination. Because dest is ByRef, a destination created here is also handed back
        ''' to the caller's variable. Fields are written through the destination's nested
        ''' sub-objects as they stand, so those sub-objects must already exist on dest; only
        ''' ReferLicence is replaced with a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataV401.CAbbr, _
                                           ByRef dest As DataV50.CAbbr) As DataV50.CAbbr
            ' When the caller passes Nothing, as CreateCollection does, a new entry is created.
            ' When the caller passes an existing entry, as MoveCollection does, that object is
            ' kept and each field set below is overwritten.
            If dest Is Nothing Then dest = New DataV50.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' The refer licence is not copied as a whole. A new object is created,
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and only
                ' ReferPossibleLevel comes from the source, so any earlier licence on dest is
                ' discarded.
                .ReferLicence = New DataV50.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'Send Mode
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
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' The S/MIME settings are copied field by field into the destination's
                        ' existing SmimeSetting object, while SmimeData is assigned directly.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'Fax Configuration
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V4.01 resolution flags are read as strings and become
                                ' Booleans through ChengeBoolean, so an empty value turns into
                                ' False.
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
                'EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The edit flag is mapped before this return, and the result and the caller's dest
            ' refer to the same object.
            Return (dest)
        End Function

        ''' <summary>
        ''' Maps a string flag to Boolean. An empty string gives False, and because VB string
        ''' comparison treats Nothing as empty, Nothing also gives False. Any other text goes
        ''' through CBool, which throws InvalidCastException for text it cannot read as a Boolean,
        ''' such as "yes".
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Convert a collection from V4.01 to V5.00
        ''' </summary>
        ''' <param name="sourceList">List of V4.01 object</param>
        ''' <returns>The version 5 object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataV401.CAbbrCollection) As DataV50.CAbbrCollection
            ' Unlike CreateCollection, this keeps every entry, fax send modes included, in source
            ' order. It converts each entry through the reflection-based overload below rather
            ' than ConvertItem.
            Dim destList As New DataV50.CAbbrCollection

            For Each item As DataV401.CAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' Convert a item from V4.01 to V5.00
        ''' </summary>
        ''' <param name="source">V4.01 object</param>
        ''' <returns>the new list for V5.00</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataV401.CAbbr) As DataV50.CAbbr
            ' Builds the destination from defaults, then lets CTransferByReflection copy the
            ' source onto it, so whatever the transfer writes replaces those defaults. The edit
            ' flag is set after the transfer through GetEditFlag, so the result carries the mapped
            ' value whatever the transfer copied.
            Dim dest As New DataV50.CAbbr

            dest.SetDefault(True)

            ' The instance is handed to the transfer through an Object variable. dest keeps
            ' referring to the instance created above, and that instance is what is returned.
            Dim objDestination As Object = dest
            CTransferByReflection.Transfer(source, objDestination)

            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function
    End Class

End Namespace
