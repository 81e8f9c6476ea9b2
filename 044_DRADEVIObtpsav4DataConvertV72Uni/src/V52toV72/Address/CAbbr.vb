' Turns V52 abbreviated-address entries into their V72 form, either as a new collection or by
' writing converted entries into chosen slots of an existing V72 collection. CreateCollection and
' MoveCollection both pass source entries through IsEnableSendMode and hand each entry that passes
' to ConvertItem, which copies field by field into a new or supplied V72 object. MoveCollection
' also picks its target slots by their V72 edit flag and keeps each slot's own AbbrNo. Convert is
' a separate path that converts every entry without filtering, starting from SetDefault and ending
' with the mapped EditFlag.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV72.Address
    ''' <summary>
    ''' Class for convert abbr infomation to new
    ''' </summary>
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' Create new CollectionList by sourceList
        ''' </summary>
        ''' <param name="sourceList">Original information</param>
        ''' <returns>Converted list</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Starts empty, so if sourceList has no entries, or none pass the send-mode check, an
            ' empty collection is returned.
            Dim list As New DataObjectV72.Device.Address.CAbbrCollection

            For Each org As DataObjectV52.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList; the kept entries stay in source order.
                If IsEnableSendMode(org) Then
                    ' Passing Nothing makes ConvertItem build a fresh V72 object for each kept
                    ' entry.
                    list.Add(ConvertItem(org, Nothing))
                End If
            Next

            Return list
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Copy Collection element;  sourceList ==> destList
        ''' </summary>
        ''' <param name="sourceList">Original List</param>
        ''' <param name="destList">DestinationList</param>
        ''' <param name="intStartIndex">StartIndex of Original List)</param>
        ''' <returns>Object Count of Destination List</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection _
                                        , ByRef destList As DataObjectV72.Device.Address.CAbbrCollection _
                                        , ByVal intStartIndex As Integer) As Integer
            Dim org As DataObjectV52.Device.Address.CAbbr
            ' Grows by one element for each matching slot and holds destList indexes in ascending
            ' order; it stays Nothing when no slot matches.
            Dim destIndexList As Integer() = Nothing
            ' Number of collected slots; it also bounds the source loop, so reading stops once
            ' every slot is used.
            Dim numMergeEndIndex As Integer = 0
            ' Index of the next slot to fill; at the end it is the number of slots written and
            ' becomes the return value.
            Dim numDestListIndex As Integer = 0
            Dim i As Integer

            With destList
                ' The slot search runs only when intStartIndex is below Count. Otherwise
                ' nothing is written and 0 is returned.
                If intStartIndex < .Count Then
                    ' Example: with Count 5 and intStartIndex 1, where items 1, 3 and 4 are
                    ' flagged Modified or Deleted and item 2 has another flag, this gives
                    ' destIndexList {1, 3, 4} and numMergeEndIndex 3.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve extends the array by one while keeping the
                                ' indexes already stored.
                                ReDim Preserve destIndexList(numMergeEndIndex)
                                destIndexList(numMergeEndIndex) = i
                                numMergeEndIndex += 1
                        End Select
                    Next

                    ' With no Modified or Deleted slot, the source is never read and 0 is
                    ' returned.
                    If numMergeEndIndex > 0 Then
                        For Each org In sourceList
                            ' Only source entries flagged Registered or Modified are candidates;
                            ' an entry with any other flag is skipped and uses no slot.
                            Select Case org.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' This is the same sendability filter as in CreateCollection,
                                    ' applied before a slot is taken.
                                    If IsEnableSendMode(org) Then
                                        ' Surplus eligible source entries are ignored: continuing
                                        ' the example, a fourth eligible entry ends the loop and
                                        ' the function returns 3. The check comes after the
                                        ' filters, so a skipped entry never ends the loop.
                                        If numDestListIndex >= numMergeEndIndex Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source's value,
                                        ' so the slot's own number is saved here and put back
                                        ' after the conversion; the slot keeps its number but
                                        ' takes the source's other data.
                                        Dim strAbbrNo As String = .Item(destIndexList(numDestListIndex)).AbbrNo
                                        ' The slot object is not Nothing, so ConvertItem writes
                                        ' into it instead of creating a new one. Fields
                                        ' ConvertItem does not assign keep the slot's earlier
                                        ' values, and the slot's EditFlag becomes the mapped
                                        ' source flag.
                                        Call ConvertItem(org, .Item(destIndexList(numDestListIndex)))
                                        .Item(destIndexList(numDestListIndex)).AbbrNo = strAbbrNo
                                        numDestListIndex += 1
                                    End If

                            End Select
                        Next
                    End If
                End If
            End With

            ' The result ranges from 0 to numMergeEndIndex and counts only the slots actually
            ' overwritten.
            Return numDestListIndex
        End Function
#End Region
        ''' <summary>
        ''' Check address can be send or not
        ''' </summary>
        ''' <param name="source">source of address information</param>
        ''' <returns>result for check</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode makes an entry unsendable; every other value
            ' returned by WhatIsMySendMode falls through to True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV52.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

#Region "ConvertItem"
        ''' <summary>
        ''' Convert one element of abbr information
        ''' </summary>
        ''' <param name="source">Original object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' not only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If

            ' Precondition: the nested parts of dest (SendConfiguration with NotificationMode,
            ' EmailInfo, AddressInfo and its mode objects, and FaxConfiguration with its
            ' sub-objects) must already exist, since they are written through and not created
            ' here. Reading source in the same way needs the matching V52 parts to exist.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the only nested part replaced by a new object. UseReferLicence
                ' and ReferGroupNo are fixed to "Level" and "0" whatever the source held; only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence()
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

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, separate from the
                        ' entry-level AbbrNo set above; MoveCollection restores only the
                        ' entry-level one.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With 'Address Mode
                End With 'SendConfiguration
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
                                ' V52 holds each resolution flag as text and V72 as Boolean.
                                ' ChengeBoolean maps empty text to False and otherwise parses it,
                                ' so "True" gives True.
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

                ' The flag is translated by Common.CCommon.GetEditFlag and not assigned directly,
                ' because the V52 and V72 EEditFlag enumerations are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' This is the same object that the caller's dest variable now refers to.
            Return dest
        End Function
#End Region

        ''' <summary>
        ''' Change to Boolean
        ''' </summary>
        ''' <param name="strParam">Stringparam</param>
        ''' <returns>Boolean Param</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so a missing value gives
            ' False as well.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, where
                ' nonzero gives True; other text raises InvalidCastException, which is not caught
                ' here and so reaches ConvertItem's caller.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Create new CollectionList by sourceList
        ''' </summary>
        ''' <param name="sourceList">Original information</param>
        ''' <returns>Converted list</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted and kept, with no send-mode
            ' filter, and each goes through the overload below rather than ConvertItem.
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

            For Each org As DataObjectV52.Device.Address.CAbbr In sourceList
                destList.Add(Convert(org))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Convert one element of abbr information
        ''' </summary>
        ''' <param name="source">Original object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' Unlike ConvertItem, this overload always builds a new object and never fills an
            ' existing one.
            Dim dest As New DataObjectV72.Device.Address.CAbbr

            ' Defaults are applied first so the copy that follows and the final EditFlag
            ' assignment overwrite them, not the reverse; EditFlag is set last so the mapped value
            ' wins over anything the earlier steps placed there.
            dest.SetDefault(True)

            '同一階層項目の自動コピー
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '要編集項目の手動コピー
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
