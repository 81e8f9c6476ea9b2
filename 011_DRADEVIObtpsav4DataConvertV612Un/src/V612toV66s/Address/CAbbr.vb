' Converts V612 CAbbr entries and collections into their V66s counterparts in two ways:
' ConvertItem copies field by field, and Convert uses SetDefault plus a reflection-based transfer.
' CreateCollection builds a new V66s collection from the source items that pass IsEnableSendMode,
' each converted by ConvertItem. MoveCollection instead overwrites existing V66s entries in place,
' pairing qualifying source items in order with target slots flagged Appended or Modified. In
' every path the edit flag is translated through CCommon.GetEditFlag rather than copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV66s.Common

Namespace V612toV66s.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a fresh V66s collection in source order, keeping only items whose send mode
        ''' passes IsEnableSendMode; an empty source, or one with no such items, yields an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV66s.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV66s.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV612.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(sourceItem) Then

                    ' Passing Nothing makes ConvertItem allocate a new V66s entry, so no existing
                    ' object is reused here.
                    destList.Add(ConvertItem(sourceItem, Nothing))

                End If

            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many source items were written into destList. For example, if target flags
        ''' are [Registered, Appended, Modified, Appended] and intStartIndex is 1, the slots are
        ''' indices 1, 2 and 3. Five qualifying source items then fill those three slots in order,
        ''' the remaining two are dropped, and the function returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV66s.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' editFlagIndexList holds the target indices found, in ascending order; maxIndex
            ' counts them and stays 0 when none qualify, leaving the array as Nothing.
            Dim editFlagIndexList As Integer() = Nothing
            Dim maxIndex As Integer = 0
            Dim index As Integer = 0
            Dim result As Integer = 0

            ' Nothing is changed and 0 is returned unless intStartIndex is at most the last index
            ' of destList.
            If intStartIndex <= destList.Count - 1 Then
                For index = intStartIndex To destList.Count - 1

                    Select Case destList(index).EditFlag

                        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The array grows by one element per hit; Preserve keeps the indices
                            ' already collected.
                            ReDim Preserve editFlagIndexList(maxIndex)
                            editFlagIndexList(maxIndex) = index

                            maxIndex = maxIndex + 1

                    End Select

                Next

                ' With no marked slots the array is Nothing, so the source loop is skipped
                ' entirely and 0 is returned.
                If maxIndex > 0 Then

                    For Each sourceItem As DataObjectV612.Device.Address.CAbbr In sourceList

                        ' Source items with any other edit flag are ignored and use up no slot.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Group entries are skipped here as in CreateCollection, so they
                                ' use up no target slot. Qualifying source items beyond the
                                ' marked targets are not moved.
                                If IsEnableSendMode(sourceItem) AndAlso result < maxIndex Then

                                    ' result is both the cursor into the slot list and the count
                                    ' returned, so each slot receives at most one item.
                                    ' ConvertItem overwrites the existing target entry's fields
                                    ' instead of allocating a new one.
                                    ConvertItem(sourceItem, destList(editFlagIndexList(result)))

                                    result += 1

                                End If

                        End Select

                    Next

                End If

            End If

            ' The value is never more than maxIndex, and it is 0 when no slot or no source item
            ' qualifies.
            Return result

        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is NotRegistered; every other send mode returns
        ''' True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV612.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode

                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

                Case Else

                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Copies source into dest and returns dest. If dest is Nothing, a new entry is created
        ''' and, because dest is ByRef, also handed back through the argument. Otherwise the
        ''' caller's object is updated in place, which is how MoveCollection reuses existing target
        ''' entries.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV612.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV66s.Device.Address.CAbbr) As DataObjectV66s.Device.Address.CAbbr

            If dest Is Nothing Then

                dest = New DataObjectV66s.Device.Address.CAbbr

            End If

            dest.AbbrNo = source.AbbrNo
            dest.Name = source.Name
            dest.SearchKey = source.SearchKey
            dest.IsWellUse = source.IsWellUse
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new instance, so any earlier values on dest
            ' are discarded. Only ReferPossibleLevel comes from source; UseReferLicence and
            ' ReferGroupNo are set to fixed values whatever the source holds.
            dest.ReferLicence = New DataObjectV66s.Device.Address.Parameter.CReferLicence
            dest.ReferLicence.UseReferLicence = "Level"
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, these With blocks write into sub-objects that dest already
            ' holds. A sub-object that is Nothing would raise NullReferenceException when its
            ' member is accessed.
            With dest.SendConfiguration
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

            With dest.FaxConfiguration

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
                            ' In the source these resolution values are strings, while the target
                            ' properties are Boolean, so each goes through ChengeBoolean.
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
            ' The edit flag is translated between the two enum sets rather than copied as it
            ' stands.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

        ''' <summary>
        ''' An empty string gives False. Any other text goes through CBool, which accepts
        ''' "True"/"False" in any case and numeric strings, so "0" gives False and "1" gives True;
        ''' other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            If strParam = "" Then

                Return False

            End If

            Return CBool(strParam)

        End Function


        ''' <summary>
        ''' Converts every item with the reflection-based Convert. Unlike CreateCollection, it
        ''' applies no send-mode filter, so the result has exactly as many entries as the source.
        ''' </summary>
        Public Shared Function Convert(sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV66s.Device.Address.CAbbrCollection

            Dim result As New DataObjectV66s.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV612.Device.Address.CAbbr In sourceList

                result.Add(Convert(sourceItem))

            Next

            Return result

        End Function

        Public Shared Function Convert(source As DataObjectV612.Device.Address.CAbbr) As DataObjectV66s.Device.Address.CAbbr

            Dim result As New DataObjectV66s.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so any property the transfer leaves unset
            ' keeps its default value.
            result.SetDefault(True)
            CTransferByReflection.Transfer(source, result)

            ' Assigned after the transfer, so the mapped flag is the value the result keeps.
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class

End Namespace
