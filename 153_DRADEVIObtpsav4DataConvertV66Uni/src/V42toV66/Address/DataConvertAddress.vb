' Converts address-book data from the DataObjectV42 model to the DataObjectV66 model, covering
' CAbbr, CGroupAbbr and CProgramKey entries and their collections. CAbbr has three paths.
' CreateCollection builds new V66 entries, MoveCollection overwrites V66 entries that already
' exist, and Convert copies every entry through a reflection-based transfer over a defaulted
' object. CreateCollection and MoveCollection both use IsEnableSendMode to skip entries and
' ConvertItem to copy fields by name. Every item converter ends by mapping the edit flag with
' CCommon.GetEditFlag, and all members are Shared with no state kept between calls.
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV66.Common.Transfer
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.Common

Namespace V42toV66.Address

    ''' <summary>
    ''' ConvertItem names each copied field and fixes parts of ReferLicence, while Convert leaves
    ''' the field mapping to CTransferByReflection.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Keeps source order but holds only the entries whose send mode IsEnableSendMode accepts.
        ''' Unlike MoveCollection, the source EditFlag is not checked here. An empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV42.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(sourceItem)) Then
                    ' Passing Nothing makes ConvertItem create a new entry and return it.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Reuses existing destination entries rather than adding new ones. The nth qualifying
        ''' source entry overwrites the nth entry flagged Edit or Add at or after intStartIndex. A
        ''' qualifying entry has flag Normal, Edit or Add and a send mode IsEnableSendMode accepts.
        ''' Returns how many entries were overwritten. Once every slot is filled, the remaining
        ''' entries are not moved.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the indices of destList slots that may be overwritten and grows one element
            ' per match. It stays Nothing when no slot matches.
            Dim iArrEditIndex() As Integer = Nothing
            Dim iEditCount As Integer = 0
            Dim iMoveCount As Integer = 0
            With destList
                ' A start index past the last entry, or an empty destList, skips all work, and the
                ' function returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' The slots are collected first so that the source pass fills them in
                    ' ascending index order.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve keeps the indices already stored while adding
                                ' room for one more.
                                ReDim Preserve iArrEditIndex(iEditCount)
                                iArrEditIndex(iEditCount) = i
                                iEditCount += 1
                            Case Else
                        End Select
                    Next i
                    ' With no free slot, the source list is not read at all.
                    If iEditCount > 0 Then
                        ' Example: with intStartIndex 1 and destList flags other, other, Appended,
                        ' Modified, other, the slots are {2, 3}. If the source has three
                        ' qualifying entries, the first two overwrite entries 2 and 3, the third
                        ' hits Exit For, and the result is 2.
                        For Each iItem As DataObjectV42.Device.Address.CAbbr In sourceList
                            Select Case iItem.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Entries with a qualifying flag but an unregistered send mode
                                    ' are skipped and use up no slot.
                                    If IsEnableSendMode(iItem) Then
                                        ' This test runs only once a qualifying entry is found, so
                                        ' the loop stops exactly when an entry needs a slot that
                                        ' doesn't exist.
                                        If iMoveCount >= iEditCount Then Exit For
                                        ' The existing entry is passed in, so ConvertItem writes
                                        ' into it instead of creating one, and its EditFlag is
                                        ' replaced by the mapped source flag.
                                        ConvertItem(iItem, .Item(iArrEditIndex(iMoveCount)))
                                        iMoveCount += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Equals the number of slots filled, which is never more than the number of slots
            ' collected.
            Return iMoveCount
        End Function

        ''' <summary>
        ''' Returns False only for NotRegistered; every other send mode value counts as usable.
        ''' WhatIsMySendMode is called once per check.
        ''' </summary>
        Private Shared Function IsEnableSendMode _
             ( _
             ByVal source As DataObjectV42.Device.Address.CAbbr _
             ) As Boolean

            Select Case source.WhatIsMySendMode()
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' dest is ByRef, so when Nothing is passed a new entry is created and the caller's
        ''' variable is set to it. A dest that is not Nothing is updated in place. Nested parts such
        ''' as SendConfiguration and FaxConfiguration are written through rather than replaced, so
        ''' they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If
            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than written through, so whatever ReferLicence
                ' dest held before is discarded. UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0"; only ReferPossibleLevel comes from the source.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration and its nested mode objects are filled in place, so dest
                ' fields not named below keep their earlier values.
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

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.Smimesetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.Smimesetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.Smimesetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.Smimesetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' FaxConfiguration is also written through in place, so only the fields listed
                ' here change.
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
                        .InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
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
                                ' The V42 resolution flags are strings while V66 expects Boolean,
                                ' so each one passes through ChengeBoolean, which turns an empty
                                ' string into False.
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
                ' Set last, after every other field, so the converted entry carries the mapped V42
                ' flag rather than any flag dest had before.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False instead of reaching CBool. So does Nothing, since VB
        ''' compares Nothing equal to "".
        ''' </summary>
        Private Shared Function ChengeBoolean _
             ( _
             ByVal strParam As String _
             ) As Boolean

            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case, or a number; for example "1" gives
                ' True and "0" gives False. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Converts every entry in order with no send-mode or edit-flag filter, unlike
        ''' CreateCollection.
        ''' </summary>
        Public Shared Function Convert _
             ( _
             ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection _
             ) As DataObjectV66.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV42.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        Public Shared Function Convert _
             ( _
             ByVal source As DataObjectV42.Device.Address.CAbbr _
             ) As DataObjectV66.Device.Address.CAbbr

            Dim dest As New DataObjectV66.Device.Address.CAbbr
            ' Defaults are set first so that any property the reflection transfer leaves untouched
            ' keeps its default value.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after the transfer so that the mapped flag overrides whatever value the
            ' transfer put into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
    Public Class CGroupAbbr

        ''' <summary>
        ''' Converts every group entry in order; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function Convert _
             ( _
             ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection _
             ) As DataObjectV66.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV66.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DataObjectV42.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        Public Shared Function Convert _
             ( _
             ByVal source As DataObjectV42.Device.Address.CGroupAbbr _
             ) As DataObjectV66.Device.Address.CGroupAbbr

            ' Starts from defaults, then copies each field explicitly instead of using the
            ' reflection transfer.
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left, so the result holds exactly the source
            ' numbers in source order, duplicates included.
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each iAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(iAbbrNo)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source and are
            ' written into the ReferLicence object dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    Public Class CProgramKey

        Public Shared Function Convert _
             ( _
             ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection _
             ) As DataObjectV66.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV66.Device.Address.CProgramKeyCollection

            For Each sourceItem As DataObjectV42.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Follows the same order as CAbbr.Convert: defaults first, then the reflection transfer,
        ''' then the edit flag mapped last so it overrides the transferred value.
        ''' </summary>
        Public Shared Function Convert _
             ( _
             ByVal source As DataObjectV42.Device.Address.CProgramKey _
             ) As DataObjectV66.Device.Address.CProgramKey

            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest
        End Function

    End Class

End Namespace
