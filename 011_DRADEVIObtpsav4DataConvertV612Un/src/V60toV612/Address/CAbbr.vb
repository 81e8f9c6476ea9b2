' Converts V60 address-book abbreviation entries into their V612 counterparts, either as a fresh
' collection or by overwriting slots of an existing V612 collection. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode. They hand each surviving
' entry to ConvertItem, which copies fields one by one into a new or supplied V612 object and maps
' the edit flag through CCommon.GetEditFlag. MoveCollection first scans the destination for
' Modified or Deleted slots, then fills only those slots in order, keeping each slot's own AbbrNo.
' The two Convert overloads take a separate path: they start from a defaulted V612 object, copy by
' reflection and apply no send-mode filter.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V60toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
#End Region

Namespace V60toV612.Address
    ''' <summary>
    ''' <para>Abbr converter for model version 6.12</para>
    ''' </summary>
    Public Class CAbbr

#Region "Converter"
        ''' <summary>
        ''' Create AbbrCollection (V612) from AbbrCollection (V60)
        ''' </summary>
        ''' <param name="sourceList">target of copy from (AbbrCollection)</param>
        ''' <returns>converted result (AbbrCollection)</returns>
        Public Shared Function CreateCollection(sourceList As bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            '** Variable Define
            Dim result As New bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            ' Source order is kept, and entries rejected by IsEnableSendMode are dropped rather
            ' than left as gaps, so the result can be shorter than sourceList and its indexes can
            ' shift against it.
            For Each Item As bt.psa.v4.DataObjectV60.Device.Address.CAbbr In sourceList

                ' Only entries whose send mode passes IsEnableSendMode reach the result.
                If (IsEnableSendMode(Item)) Then
                    ' Passing Nothing makes ConvertItem allocate a new V612 CAbbr, so every added
                    ' item is a distinct object with nothing left over from an earlier entry.
                    result.Add(ConvertItem(Item, Nothing))
                End If

            Next

            ' An empty sourceList, or one where every entry is filtered out, yields an empty
            ' collection rather than Nothing.
            Return result

        End Function

        ''' <summary>
        ''' Move from AbbrCollection (V60) to AbbrCollection (V612)
        ''' </summary>
        ''' <param name="sourceList">target of copy from (AbbrCollection)</param>
        ''' <param name="destList">target of copy to (AbbrCollection)</param>
        ''' <param name="intStartIndex">start index of destination AbbrCollection</param>
        ''' <returns>number of datas that copy from AbbrCollection</returns>
        Public Shared Function MoveCollection(sourceList As bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer

            '** Variable Define
            Dim intIndex As Integer
            ' intDataCount counts the reusable destination slots found by the scan below.
            Dim intDataCount As Integer

            ' Holds the destination indexes whose slots may be overwritten, in ascending order; it
            ' stays Nothing until the first hit and grows by one element per hit.
            Dim intTarget() As Integer = Nothing
            intDataCount = 0
            ' intDataindex counts how many recorded slots have been overwritten so far and becomes
            ' the return value.
            Dim intDataindex As Integer = 0
            Dim item As bt.psa.v4.DataObjectV60.Device.Address.CAbbr

            ' Nothing is changed and 0 is returned when intStartIndex is past the last index,
            ' which includes an empty destList.
            With destList
                '** Search delete data
                If intStartIndex <= (.Count - 1) Then
                    ' Slots before intStartIndex are never inspected or touched.
                    For intIndex = intStartIndex To (.Count - 1)

                        ' The empty Modified and Deleted cases leave the Select and reach the
                        ' recording code below, while every other flag skips the slot. Example:
                        ' with Count 5, intStartIndex 2 and flags Registered, Deleted, Modified at
                        ' indexes 2 to 4, intTarget becomes {3, 4} and intDataCount becomes 2.
                        Select Case .Item(intIndex).EditFlag
                            Case bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve reallocates the array one element larger on each hit and
                        ' keeps the earlier indexes, so intDataCount is the new last position.
                        ReDim Preserve intTarget(intDataCount)
                        intTarget(intDataCount) = intIndex
                        intDataCount += 1

                    Next     ' Search delete data loop end

                    ' With no reusable slot, the source is not read at all and the function
                    ' returns 0.
                    If intDataCount > 0 Then

                        '** overwrite data
                        For Each item In sourceList

                            ' Only source entries flagged Registered, Appended or Modified are
                            ' candidates; any other flag is skipped without using up a slot.
                            Select Case item.EditFlag
                                Case bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Once every recorded slot is used, this guard stays false, so
                                    ' the remaining source entries are ignored rather than
                                    ' appended. Continuing the example, a third eligible source
                                    ' entry would be skipped and the function would return 2.
                                    If (IsEnableSendMode(item)) AndAlso intDataindex < intDataCount Then
                                        ' The slot's AbbrNo is saved first because ConvertItem
                                        ' overwrites it with the source's AbbrNo; restoring it
                                        ' afterwards keeps the slot's own number.
                                        Dim strAbbrNo As String = .Item(intTarget(intDataindex)).AbbrNo
                                        ' The existing slot object is updated in place, including
                                        ' its EditFlag, which now comes from the source entry
                                        ' through CCommon.GetEditFlag.
                                        ConvertItem(item, .Item(intTarget(intDataindex)))
                                        .Item(intTarget(intDataindex)).AbbrNo = strAbbrNo
                                        intDataindex += 1
                                    End If

                            End Select

                        Next

                    End If

                End If

            End With

            ' Returns the number of slots overwritten, which never exceeds the number of Modified
            ' or Deleted slots found; destList is changed in place and its Count stays the same.
            Return intDataindex

        End Function

        ''' <summary>
        ''' Get whether Abbr can be converted by its send mode
        ''' </summary>
        ''' <param name="source">target of check (Abbr of V60)</param>
        ''' <returns>False when the send mode is Group, NotRegister or Reference</returns>
        Private Shared Function IsEnableSendMode(source As bt.psa.v4.DataObjectV60.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode reports NotRegistered; every other send
            ' mode is accepted.
            Select Case source.WhatIsMySendMode()
                Case bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True

            End Select

        End Function


        ''' <summary>
        ''' Copy from objectV60.Abbr to objectV612.Abbr
        ''' </summary>
        ''' <param name="source">target of copy from (Abbr)</param>
        ''' <param name="dest">target of copy to (Abbr)</param>
        ''' <returns>destination of datas (Abbr)</returns>
        Public Shared Function ConvertItem(source As bt.psa.v4.DataObjectV60.Device.Address.CAbbr,
                                           ByRef dest As bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            ' A supplied dest is updated in place and returned. Nothing causes a new object to be
            ' created, and ByRef writes it back to the caller's variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV612.Device.Address.CAbbr
            End If

            ' The nested sections below assign into dest's existing sub-objects, so
            ' SendConfiguration, FaxConfiguration and their children must already be non-null on
            ' both dest and source, or a NullReferenceException follows.
            With dest

                ' AbbrNo is copied here even when dest is an existing slot; MoveCollection
                ' restores the slot's own value afterwards.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '  ReferLicence
                .ReferLicence = New bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced by a new object with fixed UseReferLicence and
                ' ReferGroupNo values, and only ReferPossibleLevel comes from source, so the V60
                ' entry's group number and use mode are not carried over.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '  SendConfiguration
                With .SendConfiguration

                    ' Values in this section are assigned straight across, without validation or
                    ' conversion.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '  NotificationMode
                    With .NotificationMode

                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '  EmailMode
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With

                    End With

                    '  EmailInfo
                    With .EmailInfo

                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '  AddressInfo
                    With .AddressInfo

                        ' The settings for every mode below are copied whatever SendMode says, so
                        ' modes the entry does not use still take the source's values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '  EmailMode
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With

                        '  FtpServerMode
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

                        '  SmbMode
                        With .SmbMode

                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        '  BoxMode
                        With .BoxMode

                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        '  FaxMode
                        With .FaxMode

                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With

                        '  IfaxMode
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

                        '  WebDavMode
                        With .WebDavMode

                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' These AbbrNo and GroupAbbrNo values inside AddressInfo are separate from
                        ' the top-level AbbrNo, and MoveCollection does not restore them.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' Fax settings follow the same pattern, writing into the existing FaxConfiguration
                ' tree of dest.
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '  FaxCommonMode
                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '  InOutSide
                        With .InOutSide

                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    .FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    '  .FaxSendMode.Timer
                    With .FaxSendMode.Timer

                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                        '  .TimeAccessValue
                        With .TimeAccessValue

                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                        End With

                    End With

                    .FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    '  IfaxMode
                    With .IfaxMode

                        '  Capability
                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '  .Capability.ResolutionCapability
                            With .ResolutionCapability

                                ' The V60 resolution values are strings converted by
                                ' ChengeBoolean: an empty value becomes False, while any string
                                ' CType cannot read as Boolean throws and stops the whole
                                ' conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            '  .Capability.PaperCapability
                            With .PaperCapability

                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            '  .Capability.Compression
                            With .Compression

                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With

                        End With

                    End With

                End With

                ' EditFlag is set last and mapped between the two versions' enums by
                ' CCommon.GetEditFlag, so the V612 object carries the source entry's edit state.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or their ByRef variable.
            Return dest

        End Function

        ''' <summary>
        ''' ChengeBoolean
        ''' </summary>
        ''' <param name="strParam">string value to convert</param>
        ''' <returns>False when the string is empty, otherwise its Boolean value</returns>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            ' In Visual Basic, the = comparison treats Nothing as equal to an empty string, so a
            ' Nothing value also returns False here.
            If (strParam = "") Then
                Return False
            End If

            ' CType accepts "True" or "False" in any letter case, as well as numeric strings,
            ' where any non-zero number gives True; any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

#End Region

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="sourceList">target of copy from (AbbrCollection)</param>
        ''' <returns>destination of datas (AbbrCollection)</returns>
        Public Shared Function Convert(sourceList As bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every source entry is converted whatever its send mode, and
            ' each entry goes through the reflection-based overload rather than ConvertItem.
            For Each item As bt.psa.v4.DataObjectV60.Device.Address.CAbbr In sourceList
                ' Overload resolution picks the single-item Convert because item is typed as a V60
                ' CAbbr.
                dest.Add(Convert(item))
            Next

            ' An empty sourceList gives an empty collection.
            Return dest

        End Function

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="source">target of copy from (Abbr)</param>
        ''' <returns>destination of datas (Abbr)</returns>
        Public Shared Function Convert(source As bt.psa.v4.DataObjectV60.Device.Address.CAbbr) As bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CAbbr
            ' Defaults are applied before the reflective transfer, so any destination member the
            ' transfer leaves unset keeps its default value.
            dest.SetDefault(True)

            '  execute CTransferByReflection.Transfer()
            Dim objDest As Object = dest
            ' The EditFlag assignment that follows runs after the transfer, so the mapped flag
            ' replaces anything the transfer wrote to that member.
            CTransferByReflection.Transfer(source, objDest)

            '  set EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' The returned object is always newly created, so the source entry and any earlier
            ' result are not modified.
            Return dest

        End Function

    End Class

End Namespace
