' Converts address-book abbreviation entries from the DataObjectV41 model to the DataObjectV5211
' model, in two ways. CreateCollection and MoveCollection use the field-by-field ConvertItem and
' drop entries whose send mode is NotRegistered; the Convert overloads convert every entry by
' applying defaults and then CTransferByReflection. MoveCollection differs from the others: it
' adds nothing and instead overwrites suitable existing destination entries in place. All members
' are Shared and hold no state between calls, and every path sets the destination EditFlag through
' CCommon.GetEditFlag.
Option Strict On

Namespace V41tov5211.Address

    ''' <summary>
    ''' CAbbr
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList">Collection of source data</param>
        ''' <returns>Collection of destination data</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim _item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            Dim _result As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' Passing Nothing as dest makes ConvertItem build a new entry for each kept source
            ' item, so the result holds new objects in source order. Example: source entries with
            ' send modes Fax, NotRegistered and Smb give a two-entry result holding the converted
            ' Fax and Smb entries.
            For Each _item In sourceList
                'Not Condition
                If IsEnableSendMode(_item) = True Then
                    _result.Add(ConvertItem(_item, Nothing))
                End If
            Next
            ' An empty source, or one in which every entry is NotRegistered, returns an empty
            ' collection rather than Nothing.
            Return _result
        End Function

        ''' <summary>
        ''' Post Date from source list to destination list from position.
        ''' </summary>
        ''' <param name="sourceList">Collection of source data</param>
        ''' <param name="destList">Collection of destination data</param>
        ''' <param name="intStartIndex">positon of destination list</param>
        ''' <returns>number of moving record</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim _item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            Dim i As Integer
            Dim _encRecordNumber As Integer
            ' _editFlag holds destination indices, not flags, of the slots that may be
            ' overwritten, in ascending order. _encRecordNumber counts the slots found, and _count
            ' counts the slots filled, which is also the return value.
            Dim _editFlag As Integer()
            Dim _count As Integer

            ' Both counters start at zero, so any path that skips the search returns 0 and leaves
            ' destList untouched.
            _encRecordNumber = 0
            _count = 0

            ' destList itself is never reassigned, and no entries are added or removed. Only
            ' existing entries reached through .Item are rewritten, so the collection's count
            ' never changes.
            With destList
                ' The slots are searched only when intStartIndex is below .Count; otherwise
                ' nothing is written and 0 is returned. Example: with 5 entries, a start index of
                ' 5 or more writes nothing.
                If intStartIndex < .Count Then
                    'Confirm Existing record on v1
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified are candidates.
                        ' Any other flag jumps past the recording step to the next index.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Do nothing
                            Case Else
                                GoTo CONTINUE_COLLECTION
                        End Select

                        ' ReDim Preserve grows the index array by one and keeps the earlier
                        ' entries. On the first hit the array is still Nothing and becomes a
                        ' one-element array.
                        ReDim Preserve _editFlag(_encRecordNumber)
                        _editFlag(_encRecordNumber) = i
                        _encRecordNumber = _encRecordNumber + 1
CONTINUE_COLLECTION:
                    Next i

                    'The same record occurs from v1, and v2 post.
                    If _encRecordNumber > 0 Then
                        For Each _item In sourceList
                            ' A source entry is considered only when its own flag is Registered,
                            ' Appended or Modified. Entries with any other flag, and entries whose
                            ' send mode is NotRegistered, are passed over without using a slot.
                            Select Case _item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                                    'Not Condition
                                    If IsEnableSendMode(_item) = True AndAlso _count < _encRecordNumber Then
                                        ' Each qualifying source entry takes the next slot; once
                                        ' every slot found is filled, further qualifying entries
                                        ' are skipped. The existing entry is filled
                                        ' in place, so any field ConvertItem does not set keeps
                                        ' its previous value.
                                        ConvertItem(_item, .Item(_editFlag(_count)))
                                        _count = _count + 1
                                    End If
                            End Select
                        Next _item
                    End If

                End If
            End With

            ' The value is the number of destination entries overwritten. It is never more than
            ' the number of slots found or the number of qualifying source entries.
            Return _count

        End Function

        ''' <summary>
        ''' Decides which entries CreateCollection and MoveCollection convert. Only NotRegistered
        ''' returns False; the listed modes and any unlisted value all return True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Smb, _
                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Fax, _
                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.Ifax, _
                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.IpAddressFax, _
                    DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.SipFax

                    Return True

                ' The fallback also returns True, so a send mode not named above is converted
                ' rather than dropped.
                Case Else
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Convert data from source item to destination item.
        ''' </summary>
        ''' <param name="source">Item of source data</param>
        ''' <returns>Item of destination data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) _
            As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            ' dest is ByRef. When the caller passes a variable holding Nothing, that variable is
            ' set to the new entry as well as receiving it as the return value. When dest is
            ' supplied, it is updated in place and the same instance is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            End If

            ' Fields are copied one by one, so a field added to either model is not carried over
            ' until a line is added here. The nested With blocks write into sub-objects that dest
            ' already holds, such as SendConfiguration and FaxConfiguration. This method never
            ' creates them, so they must exist on any dest passed in.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse()
                .EnableCommunicationSetting = source.EnableCommunicationSetting()

                '--- Send Configuration ---
                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup

                    '~~~ Notification Mode ~~~
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '>>> Email Mode >>>
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        '<<< Email Mode <<<
                    End With
                    '~~~ Notification Mode ~~~

                    '~~~ Email Info ~~~
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '~~~ Email Info ~~~

                    .TargetAddressType = source.SendConfiguration.TargetAddressType()
                    '~~~ Address Info ~~~
                    With .AddressInfo

                        ' SendMode is copied along with the settings of every mode below, not only
                        ' the active one, so data kept for the other modes also survives the
                        ' conversion.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode()

                        '>>> Email Mode >>>
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '<<< Email Mode <<<

                        '>>> Ftp Server Mode >>>
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo()
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy()
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous()
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive()
                        End With
                        '<<< Ftp Server Mode <<<

                        '>>> Smb Mode >>>
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '<<< Smb Mode <<<

                        '>>> Box Mode >>>
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID()
                        End With
                        '<<< Box Mode <<<

                        '>>> Fax Mode >>>
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '<<< Fax Mode <<<

                        '>>> Ifax Mode >>>
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo()
                        End With
                        '<<< Ifax Mode <<<

                        '>>> Sip Fax Mode >>>
                        '--- Ver5.0.5 BugFix 3648 ---
                        'Add Sip Fax mode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '--- Ver5.0.5 BugFix 3648 ---
                        '<<< Sip Fax Mode <<<

                        '>>> Ip Fax Mode >>>
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo()
                        End With
                        '<<< Ip Fax Mode <<<

                        '>>> WebDav Mode >>>
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl()
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo()
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '<<< WebDav Mode <<<

                        '--- Ver5.0 BugFix 3537 ---
                        'Add new property
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' These AddressInfo numbers, including the AbbrNo assigned just above,
                        ' come from the source's AddressInfo. They are separate from the
                        ' entry-level AbbrNo copied at the top of the method.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                    '~~~ Address Info ~~~
                End With
                '--- Send Configuration ---

                '---Fax ---
                With .FaxConfiguration
                    ' Only Model is copied into NetworkFaxMode. Any other member it has on dest
                    ' keeps the value it already held, which matters when MoveCollection reuses an
                    ' existing entry.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '>>> Fax Common Mode >>>
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability()
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo()
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas()
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF()
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF()
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable()
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side()
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal()
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck()
                    End With
                    '<<< Fax Common Mode <<<

                    '>>> Fax Send Mode >>>
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend()
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend()
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend()
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode()
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend()
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable()
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute()
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB()
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD()
                    End With
                    '<<< Fax Send Mode <<<

                    '>>> Ifax Mode >>>

                    '--- Ver5.0.5 BugFix 3574 ---
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source holds each resolution as a string, while the
                                ' destination holds a Boolean, so each value passes through
                                ' ChengeBoolean. The paper and compression flags below are
                                ' assigned directly.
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
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh()
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr()
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr()
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig()
                            End With
                        End With
                    End With
                    '--- Ver5.0.5 BugFix 3574 ---
                    '<<< Ifax Mode <<<

                End With
                '--- Fax ---

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V41tov5211.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            ' The returned reference is the same object as dest, so CreateCollection adds it
            ' directly and MoveCollection can ignore it. By this point EditFlag has already been
            ' replaced with the value GetEditFlag maps from the source flag.
            Return dest
        End Function

        '--- Ver5.0.5 BugFix 3574 ---
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to String.Empty, so both
            ' Nothing and "" return False without reaching CBool.
            If strParam = String.Empty Then
                Return False
            End If
            ' CBool accepts "True" and "False" in any letter case, and numeric text, where "0"
            ' gives False and "1" gives True. Any other text throws InvalidCastException, which
            ' nothing here catches, so it stops the whole ConvertItem call and the collection
            ' method that made it.
            Return CBool(strParam)
        End Function
        '--- Ver5.0.5 BugFix 3574 ---

        ''' <summary>
        ''' Convert data from source collection to destination collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source data</param>
        ''' <returns>Collection of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim _destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim _item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            ' Unlike CreateCollection, every source entry is converted whatever its send mode.
            ' Each goes through the reflection-based overload rather than ConvertItem, so the
            ' fields copied depend on CTransferByReflection, not on the field list in ConvertItem.
            For Each _item In sourceList
                _destList.Add(Convert(_item))
            Next
            Return _destList
        End Function

        ''' <summary>
        ''' Convert data from source item to destination item.
        ''' </summary>
        ''' <param name="source">Item of source data</param>
        ''' <returns>Item of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so whatever it sets remains on any
            ' property that Transfer leaves alone.
            Dim _dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            'Create Default Item
            _dest.SetDefault(True)
            'Convert Item
            Dim _obj As Object = _dest
            ' _obj refers to the same instance as _dest, and _dest is what is returned. Only
            ' changes that Transfer makes to that instance's members therefore reach the caller.
            CTransferByReflection.Transfer(source, _obj)
            'Convert else
            _dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V41tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            ' EditFlag is assigned after Transfer, so the flag mapped by GetEditFlag replaces
            ' anything the transfer wrote there.
            Return _dest
        End Function
    End Class

End Namespace
