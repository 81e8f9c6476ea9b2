' Converts v3 abbreviated-address entries into v5211 entries. It can either build a fresh
' collection or overwrite chosen entries of an existing one. CreateCollection and MoveCollection
' both screen source entries with IsEnableSendMode and hand each entry that passes to ConvertItem,
' which does the field-by-field copy. CreateCollection lets ConvertItem allocate a new object for
' each entry, whereas MoveCollection passes in existing destination entries so they are filled in
' place. ConvertItem also maps the edit flag through Common.CCommon.GetEditFlag, so a converted
' entry carries the source's flag, not its earlier destination flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.Common


Namespace V30tov5211.Address

    ''' <summary>
    ''' All members are Shared, so callers use the class through its type name without creating an
    ''' instance.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' The result starts empty, so an empty source yields an empty collection rather than
            ' Nothing.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' Source order is kept, but entries whose send mode is disabled are dropped. The
            ' result can therefore be shorter than sourceList, and positions in the two need not
            ' line up. Unlike MoveCollection, no EditFlag filter is applied here.
            For Each sourceItem In sourceList
                If IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh v5211 CAbbr for each
                    ' entry.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' MoveCollection()
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">開始地点</param>
        ''' <returns>移送された件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
         ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
         ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            ' Holds the positions in destList that may receive data; it stays Nothing until the
            ' first match and grows by one slot per match.
            Dim intAddIndex() As Integer = Nothing
            Dim intAddCount As Integer = 0
            ' Counts the overwrites done so far and is also the next slot of intAddIndex to fill.
            Dim intMoveCount As Integer = 0

            ' Nothing is moved, and 0 is returned, unless intStartIndex is below destList.Count.
            If intStartIndex < destList.Count Then

                ' Only entries at or after intStartIndex are considered; earlier entries are not
                ' touched.
                For intIndex = intStartIndex To destList.Count - 1
                    ' An entry qualifies only if its v5211 EditFlag is Appended or Modified.
                    ' Example: with five entries, intStartIndex 2, and entries 2 and 4 flagged
                    ' Appended, intAddIndex becomes {2, 4} and intAddCount becomes 2.
                    Select Case destList(intIndex).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve keeps the positions already stored while adding a
                            ' slot at index intAddCount.
                            ReDim Preserve intAddIndex(intAddCount)
                            intAddIndex(intAddCount) = intIndex
                            intAddCount += 1
                    End Select
                Next

                ' With no eligible destination slots the source is not scanned at all.
                If intAddCount > 0 Then

                    Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

                    For Each sourceItem In sourceList
                        ' A source entry is used only when its v3 EditFlag is Registered, Modified
                        ' or Appended and its send mode is enabled; any other entry leaves the
                        ' slot sequence unchanged.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended

                                If IsEnableSendMode(sourceItem) Then
                                    ' Qualifying source entries are matched to eligible slots
                                    ' purely by order. Continuing the example, the first goes into
                                    ' destList(2) and the second into destList(4). ConvertItem
                                    ' fills the existing object in place and replaces its EditFlag
                                    ' with the mapped source flag.
                                    ConvertItem(sourceItem, destList(intAddIndex(intMoveCount)))
                                    intMoveCount += 1
                                    ' 対象がなくなったらすぐに抜ける
                                    If intMoveCount >= intAddCount Then
                                        Exit For
                                    End If
                                End If

                        End Select
                    Next

                End If

            End If

            ' The count can be less than intAddCount when too few source entries qualify; the
            ' remaining eligible slots keep their old data and flags.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' IsEnableSendMode
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean

            ' Returns False for the NONE and NotRegistered send modes and True for any other
            ' value, so a mode not listed here counts as enabled.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NONE, _
                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        '''  ConvertItem()
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) _
         As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

            ' A supplied object is overwritten field by field instead of being replaced. Because
            ' dest is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr()
            End If

            ' The nested With blocks reach into destination sub-objects without creating any, so
            ' each of those sub-objects must already exist on dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                ' 5.2.1.1B
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Settings for every transport mode are copied whichever SendMode is selected, so
                ' inactive modes keep their source values too.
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
                            ' The password is carried over exactly as stored in the source, with
                            ' no transformation.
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
                        End With

                    End With

                End With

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

                            ' The iFax capability and resolution values pass through
                            ' Common.CCommon.ChengeBoolean before landing in the Is* properties,
                            ' while the paper and compression flags below are assigned directly.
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

                ' The v3 and v5211 EditFlag enumerations are separate types, hence the mapping. In
                ' MoveCollection this replaces the Appended or Modified flag that made the slot
                ' eligible.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The same object is both returned and written back through dest, so callers may use
            ' either.
            Return dest
        End Function

    End Class

End Namespace
