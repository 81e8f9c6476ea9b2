' Turns V30 Address.CAbbr records into V66 CAbbr records, either by building a new V66 collection
' or by overwriting chosen entries of an existing one. Both collection methods first drop any
' source entry whose send mode is NotRegistered, using IsEnableSendMode. Each remaining entry then
' goes to ConvertItem, which does the field-by-field copy. CreateCollection passes Nothing as the
' destination, so it always gets fresh objects, while MoveCollection passes existing V66 items
' that ConvertItem edits in place. No state is kept between calls; every method is Shared and
' works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address

Namespace V30toV66.Address

    ''' <summary>
    ''' Abbr converter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollection data</param>
        ''' <returns>destList</returns>
        ''' <remarks>Ver4.00</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V3.DataObjectV30.Device.Address.CAbbrCollection) As CAbbrCollection

            ' A new collection is built on each call, so an empty source gives an empty
            ' collection.
            Dim destList As New CAbbrCollection
            Dim abbr As V3.DataObjectV30.Device.Address.CAbbr
            ' Source order is kept, but filtered-out entries leave no gap, so destination
            ' positions shift whenever some source entries are NotRegistered.
            For Each abbr In sourceList
                If IsEnableSendMode(abbr) = True Then
                    ' Passing Nothing makes ConvertItem allocate a new V66 CAbbr, so no
                    ' destination object is shared with another list.
                    destList.Add(ConvertItem(abbr, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Design is InsertFaxList
        ''' </summary>
        ''' <param name="sourceList">V30.CAbbrCollection</param>
        ''' <param name="destList">V66.CAbbrCollection</param>
        ''' <param name="intStartIndex">strartIndex</param>
        ''' <returns>Error Count</returns>
        ''' <remarks>V40</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim index As Integer
            Dim intChangeMemory As Integer = 0
            ' Holds the destList indexes chosen as overwrite targets. intChangeMemory is both the
            ' array's length and the next free slot, and intChangeCount counts how many targets
            ' have been filled.
            Dim intChangeList() As Integer = Nothing
            Dim i As Integer
            Dim intChangeCount As Integer = 0

            ' Runs only when intStartIndex is at or below the last destination index. Otherwise destList
            ' is left untouched and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then

                '==========================================================
                ' 編集対象を作成
                '==========================================================
                For index = intStartIndex To destList.Count - 1
                    ' Only entries flagged Modified are collected as targets; any other flag is
                    ' passed over. Example: intStartIndex 2 with a five-item destList whose items
                    ' 2 and 4 are Modified gives intChangeList = {2, 4} and intChangeMemory = 2.
                    Select Case destList(index).EditFlag

                        Case V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            '変換対象フラグ
                            ReDim Preserve intChangeList(intChangeMemory)
                            ' ReDim Preserve grows the array by one element per target, so it
                            ' keeps the earlier indexes and ends exactly intChangeMemory long.
                            intChangeList(intChangeMemory) = index
                            intChangeMemory = intChangeMemory + 1
                        Case Else
                    End Select
                Next

                '==========================================================
                ' 編集内容を流し込み
                '==========================================================
                If intChangeMemory > 0 Then
                    ' Pairing is by order: the nth source item that passes both checks overwrites
                    ' the nth collected target. Once every slot is filled, the remaining items
                    ' are not moved.
                    For Each item As V3.DataObjectV30.Device.Address.CAbbr In sourceList
                        ' A source entry counts only if its V30 flag is Appended or Modified;
                        ' entries with other flags never use up a target slot.
                        Select Case item.EditFlag
                            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Continuing the example, take source items A (Appended), B
                                ' (Modified but NotRegistered) and C (Modified). A overwrites
                                ' destList(2), B is skipped, C overwrites destList(4), and a
                                ' fourth qualifying item would reach the Exit For.
                                If IsEnableSendMode(item) = True Then
                                    If intChangeCount >= intChangeMemory Then Exit For
                                    ' The existing V66 item is passed, so ConvertItem writes into
                                    ' it in place, replacing its copied fields and its EditFlag
                                    ' with the value mapped from the source entry; the return
                                    ' value is not needed.
                                    ConvertItem(item, destList(intChangeList(intChangeCount)))
                                    intChangeCount = intChangeCount + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result is how many destList entries were overwritten. It ranges from 0 up to the
            ' number of Modified targets found, and is lower when fewer qualifying source entries
            ' exist than targets.
            Return intChangeCount

        End Function

        ''' <summary>
        ''' Check if "send mode" is available
        ''' </summary>
        ''' <param name="source">CAbbr</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>Ver4.00</remarks>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As V3.DataObjectV30.Device.Address.CAbbr) As Boolean

            ' Only the NotRegistered send mode is rejected; every other WhatIsMySendMode value
            ' falls through to True.
            Select Case source.WhatIsMySendMode
                Case V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As V3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) _
                                                                                                                                As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr


            ' A supplied object is reused. Because dest is ByRef, a newly created one is also
            ' written back to the caller's variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.Address.CAbbr
            End If

            ' Fields are copied straight across except for ReferLicence, the ChengeBoolean-passed
            ' Ifax capability values and EditFlag. All nested objects other than ReferLicence are
            ' written into the instances dest already holds, so those sub-objects must already
            ' exist on dest.
            With dest
                ' AbbrNo
                .AbbrNo = source.AbbrNo

                ' Name
                .Name = source.Name

                ' SearchKey
                .SearchKey = source.SearchKey


                ' IsWellUse
                .IsWellUse = source.IsWellUse

                ' EnableCommunicationSetting
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CReferLicence
                ' ReferLicence is rebuilt on every conversion. UseReferLicence and ReferGroupNo
                ' get the fixed strings shown whatever the source holds, and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                ' Settings for every address kind (email, FTP, SMB, box and the fax variants) are
                ' copied, not only the one selected by SendMode, so the V66 record carries all of
                ' them.
                With .SendConfiguration
                    ' SendGroup
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FtpServerMode
                        With .FtpServerMode
                            ' FTP user, password and connection values are copied verbatim with no
                            ' conversion.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        ' SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' AbbrNo
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        ' GroupAbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' WebDavMode
                        With .WebDavMode
                        End With

                    End With


                End With

                ' FaxConfiguration
                With .FaxConfiguration

                    ' NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FaxCommonMode
                    With .FaxCommonMode
                        ' Fax settings are copied value for value with no mapping, so each V30
                        ' value lands unchanged in V66.
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With


                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    ' FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' TimeAccessValue
                            With .TimeAccessValue
                                ' The timer time is copied as separate Hour and Minute values with
                                ' no range check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    ' IfaxMode
                    With .IfaxMode

                        ' Capability
                        With .Capability

                            ' IsIfaxCapability
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            ' ResolutionCapability
                            With .ResolutionCapability
                                ' The Ifax capability and resolution values pass through
                                ' Common.CCommon.ChengeBoolean to fill the V66 Is... flags, while
                                ' the paper and compression flags below are copied directly.
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With

                    End With

                End With

                ' EditFlag is mapped through Common.CCommon.GetEditFlag rather than assigned,
                ' since the V30 and V66 flags are different enum types. This mapped flag is what
                ' MoveCollection leaves on each overwritten entry.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one held in dest, so callers may use either the
            ' return value or the ByRef argument.
            Return dest

        End Function

    End Class

End Namespace
