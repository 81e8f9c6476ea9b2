' Converts address-book data (abbreviated entries, group entries and program keys) from the V521
' data objects into the V5211 data objects. CAbbr has two routes. ConvertItem copies every field
' explicitly and backs both CreateCollection, which builds a new list, and MoveCollection, which
' overwrites entries already in a destination list. Convert instead loads defaults and then copies
' members by reflection. CGroupAbbr copies its fields by hand, and CProgramKey uses the
' defaults-then-reflection route. Every route maps the edit flag through the shared GetEditFlag
' helper instead of copying it.
Option Strict Off

Namespace V521toV5211.Address

    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V5211 list in source order from only those entries whose send mode is not
        ''' NotRegistered, so the result can be shorter than the source. An empty source gives an
        ''' empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            Dim AbbrCollection As New DataObjectV5211.Device.Address.CAbbrCollection
            Dim Abbr As DataObjectV521.Device.Address.CAbbr

            For Each Abbr In sourceList
                ' With three source entries whose send modes are registered, NotRegistered and
                ' registered, only the first and third are converted, and they land at positions 0
                ' and 1.
                If IsEnableSendMode(Abbr) = True Then
                    ' Passing Nothing makes ConvertItem create a fresh destination object for each
                    ' entry.
                    AbbrCollection.Add(ConvertItem(Abbr, Nothing))
                End If
            Next

            Return AbbrCollection

        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones. It returns how many were
        ''' overwritten. Example: destList has Count 5, intStartIndex is 2, and only entries 2 and 4
        ''' are Appended or Modified, so aryDestIndex becomes {2, 4}. Qualifying source entries then
        ''' go into entries 2 and 4 in turn, and the return value is at most 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim lngI As Integer

            Dim aryDestIndex As Integer() = Nothing
            Dim intTempContol As Integer = 0
            Dim intCnt As Integer = 0

            Dim Abbr As DataObjectV521.Device.Address.CAbbr
            With destList
                ' Nothing is written and 0 is returned unless intStartIndex is below Count.
                ' With Count = 5, only a start index of 0 to 4 does any work.
                If intStartIndex < .Count Then
                    For lngI = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified are offered as
                        ' slots for overwriting. Entries before intStartIndex are never touched.
                        If .Item(lngI).EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                            .Item(lngI).EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified Then
                            ' The index array grows by one element for each matching entry, so its
                            ' length always equals intTempContol.
                            ReDim Preserve aryDestIndex(intTempContol)
                            aryDestIndex(intTempContol) = lngI
                            intTempContol += 1
                        End If
                    Next

                    ' When no destination entry qualifies, the source is not scanned at all and 0
                    ' is returned.
                    If intTempContol > 0 Then
                        For Each Abbr In sourceList
                            ' Source entries flagged Deleted are moved as well as Appended and
                            ' Modified ones. Entries with any other flag are passed over and use
                            ' up no slot.
                            Select Case Abbr.EditFlag
                                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(Abbr) = True Then
                                        ' The destination entry is not Nothing, so ConvertItem
                                        ' fills it in place. Each call uses up one recorded slot.
                                        ' Once the recorded slots run out, the remaining source
                                        ' entries are not moved.
                                        If intCnt >= intTempContol Then Exit For
                                        ConvertItem(Abbr, .Item(aryDestIndex(intCnt)))
                                        intCnt = intCnt + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Counts only the entries actually overwritten, which is never more than the number of
            ' recorded slots.
            Return intCnt
        End Function

        ''' <summary>
        ''' Returns False only when the send mode is NotRegistered. Every other mode counts as
        ''' sendable.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' Copies one V521 entry into a V5211 entry field by field and returns the object it
        ''' filled. When dest is Nothing, a new object is created and also handed back through the
        ''' ByRef parameter. Otherwise the caller's object is filled in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, _
                                            ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.Address.CAbbr
            End If

            ' The nested members such as SendConfiguration and FaxConfiguration are only written
            ' into and never replaced. When an existing dest is passed, they must already exist on
            ' it.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '----SendConfiguration----
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '-----NotificationMode-----
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '-----EmailMode-----
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        '-----EmailMode-----
                    End With
                    '-----NotificationMode-----

                    '-----EmailInfo-----
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '-----EmailInfo-----

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '----AddressInfo----
                    With .AddressInfo
                        ' The settings of every send mode are copied whatever SendMode is, so the
                        ' destination keeps the values for the modes not in use as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '-----EmailMode-----
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '-----EmailMode-----

                        '-----FtpServerMode-----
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
                        '-----FtpServerMode-----

                        '-----SmbMode-----
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '-----SmbMode-----

                        '-----BoxMode-----
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '-----BoxMode-----

                        '-----FaxMode-----
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '-----FaxMode-----

                        '-----IfaxMode-----
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '-----IfaxMode-----

                        '-----SipFaxMode-----
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '-----SipFaxMode-----

                        '-----IPAddressFaxMode-----
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '-----IPAddressFaxMode-----

                        '-----WebDavMode-----
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '-----WebDavMode-----

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                    '----AddressInfo----

                End With
                '----SendConfiguration----


                '----FaxConfiguration----
                With .FaxConfiguration
                    ' Only the Model of NetworkFaxMode is carried across. Its other members keep
                    ' whatever the destination already held.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '-----FaxCommonMode-----
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '-----InOutSide-----
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '-----InOutSide-----

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '-----FaxCommonMode-----

                    '-----FaxSendMode-----
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '-----Timer-----
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            '-----TimeAccessValue-----
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                            '-----TimeAccessValue-----

                        End With
                        '-----Timer-----

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '-----FaxSendMode-----

                    '-----IfaxMode-----
                    With .IfaxMode

                        '-----Capability-----
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '-----ResolutionCapability-----
                            With .ResolutionCapability
                                ' The resolution values go through ChengeBoolean, so a blank
                                ' source value becomes False here instead of reaching CBool.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '-----ResolutionCapability-----
                            '-----PaperCapability-----
                            With .PaperCapability
                                ' The paper and compression flags are assigned directly, without
                                ' the blank-to-False handling used for the resolution values.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '-----PaperCapability-----
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                        '-----Capability-----

                    End With
                    '-----IfaxMode-----

                End With
                '----FaxConfiguration----

                .EditFlag = DataConvertv5211.UnityToUnity.V521toV5211.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one the ByRef dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Turns a text value into a Boolean. Text other than blank is handed to CBool, so "True"
        ''' and "False" convert, and text that CBool cannot read raises an exception.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'BLANK -> FALSE
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry, including those whose send mode is
        ''' NotRegistered. It uses the reflection route rather than ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            Dim AbbrCollection As New DataObjectV5211.Device.Address.CAbbrCollection
            Dim Abbr As DataObjectV521.Device.Address.CAbbr

            For Each Abbr In sourceList
                AbbrCollection.Add(Convert(Abbr))
            Next

            Return AbbrCollection

        End Function

        ''' <summary>
        ''' Builds a brand-new V5211 entry. Nothing existing is updated.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            Dim dest As New DataObjectV5211.Device.Address.CAbbr

            ' Defaults are loaded before the transfer, so any member the transfer does not set
            ' keeps its default value.
            dest.SetDefault(True)

            '---共通部分の項目を移送---
            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is set after the transfer, so the mapped value from GetEditFlag is
            ' what remains whatever the transfer wrote.
            dest.EditFlag = DataConvertv5211.UnityToUnity.V521toV5211.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

    ''' <summary>
    ''' Converts group entries by explicit field copies, one new V5211 object per source entry, in
    ''' source order.
    ''' </summary>
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As DataObjectV5211.Device.Address.CGroupAbbrCollection

            Dim GroupAbbrCollection As New DataObjectV5211.Device.Address.CGroupAbbrCollection
            Dim GroupAbbr As DataObjectV521.Device.Address.CGroupAbbr

            For Each GroupAbbr In sourceList
                GroupAbbrCollection.Add(Convert(GroupAbbr))
            Next

            Return GroupAbbrCollection

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As DataObjectV5211.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV5211.Device.Address.CGroupAbbr
            ' Defaults are loaded first, so members not assigned below keep their default values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh number list is created, and each number is added in source order, duplicates
            ' included. The destination therefore does not hold the source's list object.
            dest.AbbrNoList = New DataObjectV5211.Device.Address.Parameter.CAbbrNoList
            Dim AbbrNo As String
            For Each AbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model
            ' The edit flag goes through the shared mapping instead of being copied as it stands.
            dest.EditFlag = DataConvertv5211.UnityToUnity.V521toV5211.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class

    ''' <summary>
    ''' Converts program keys in the same way as CAbbr.Convert: load defaults, copy by reflection,
    ''' then map the edit flag.
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As DataObjectV5211.Device.Address.CProgramKeyCollection

            Dim ProgramKeyCollection As New DataObjectV5211.Device.Address.CProgramKeyCollection
            Dim ProgramKey As DataObjectV521.Device.Address.CProgramKey


            For Each ProgramKey In sourceList
                ProgramKeyCollection.Add(Convert(ProgramKey))
            Next

            Return ProgramKeyCollection

        End Function


        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As DataObjectV5211.Device.Address.CProgramKey
            Dim dest As New DataObjectV5211.Device.Address.CProgramKey
            ' Defaults are set before the reflection copy, so members the copy leaves alone keep
            ' their defaults.
            dest.SetDefault(True)

            '---共通部分の項目を移送---
            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is assigned last, so the mapped value overrides anything the transfer
            ' copied.
            dest.EditFlag = DataConvertv5211.UnityToUnity.V521toV5211.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
