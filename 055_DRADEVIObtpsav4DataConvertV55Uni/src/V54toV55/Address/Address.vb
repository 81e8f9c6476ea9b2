' Converts address-book data from the V54 device object model to the V55 one, with one class each
' for abbreviated entries, group entries and program keys. CAbbr has two paths. CreateCollection
' and MoveCollection copy fields by hand through ConvertItem and skip entries whose send mode is
' NotRegistered, while Convert copies through CTransferByReflection after SetDefault.
' MoveCollection is the only method that writes into an existing V55 list instead of building a
' new one. Every path ends by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataFactory.Member
Imports DRADEVIO.bt.psa.v4.DataFactory
Imports V54Address = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports V55Address = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports V54Common = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports V55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V54toV55.Common

Namespace V54toV55.Address
    ''' <summary>
    ''' Has only shared members and no fields, so nothing is kept between calls.
    ''' </summary>
    Public Class CAbbr

#Region "Public Method"
        'V54 -> V55
        Public Shared Function CreateCollection(ByVal sourceList As V54Address.CAbbrCollection) As V55Address.CAbbrCollection
            ' Builds a fresh list in which each source entry that passes IsEnableSendMode becomes
            ' a new V55 object; ConvertItem allocates it because Nothing is passed as dest. The
            ' source EditFlag is not checked here, unlike in MoveCollection, and an empty source
            ' gives an empty list.
            Dim retList As New V55Address.CAbbrCollection
            For Each src As V54Address.CAbbr In sourceList

                Dim isEnable As Boolean
                isEnable = IsEnableSendMode(src)

                If True = isEnable Then

                    retList.Add(ConvertItem(src, Nothing))

                End If
            Next

            Return retList
        End Function

        'V54 -> V55
        Public Shared Function MoveCollection(ByVal sourceList As V54Address.CAbbrCollection, _
                                              ByRef destList As V55Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Writes qualifying source entries into existing destList items whose EditFlag is
            ' CreateNew or DeleteOnDevice, at or after intStartIndex. Slots are used in ascending
            ' index order, one per qualifying source entry; qualifying entries beyond the slots are
            ' not moved. Returns how many slots were written. destList keeps its length.
            Dim i As Integer
            ' idx collects the destList indexes that can serve as slots and sum is their count.
            ' counter is the number of slots filled so far and is also the return value.
            Dim idx() As Integer = Nothing
            Dim sum As Integer = 0
            Dim counter As Integer = 0

            'Set patch source
            With destList
                '편집이 필요한것만 추출 
                'Delete / New 만
                If intStartIndex <= .Count - 1 Then
                    ' Slot scan: from intStartIndex to the end, only items whose V55 EditFlag is
                    ' Appended or Deleted are kept, and any other flag skips the item through
                    ' Continue For. When intStartIndex is past the last index nothing is scanned,
                    ' sum stays 0 and the method returns 0 without touching destList.
                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag

                            Case V55Common.CEnumDefine.EEditFlag.Appended

                            Case V55Common.CEnumDefine.EEditFlag.Deleted

                            Case Else
                                Continue For
                        End Select

                        ' Grows idx by one per slot, so idx(0) to idx(sum-1) stay in ascending
                        ' destList order.
                        ReDim Preserve idx(sum)
                        idx(sum) = i
                        sum += 1

                    Next
                End If


                ' Example: destList flags (Registered, Appended, Deleted, Appended) with
                ' intStartIndex 1 give idx = (1, 2, 3) and sum 3. If four source entries pass the
                ' filters below, the first three fill items 1, 2 and 3, the fourth is not moved,
                ' and 3 is returned.
                If sum > 0 Then
                    For Each src As V54Address.CAbbr In sourceList
                        ' Stops as soon as every collected slot is filled, so later source entries
                        ' are left unconverted.
                        If counter >= sum Then Exit For
                        ' A source entry is used only when its V54 EditFlag is Registered or
                        ' Appended and its send mode passes IsEnableSendMode; any other entry does
                        ' not consume a slot.
                        Select Case src.EditFlag
                            Case V54Common.CEnumDefine.EEditFlag.Registered, V54Common.CEnumDefine.EEditFlag.Appended, V54Common.CEnumDefine.EEditFlag.Registered

                                Dim isEnable As Boolean
                                isEnable = IsEnableSendMode(src)


                                If True = isEnable Then
                                    ' ConvertItem overwrites AbbrNo with the source number, so the
                                    ' slot's own AbbrNo is saved first and put back, which keeps
                                    ' the destination numbering. Because the slot is not Nothing,
                                    ' ConvertItem fills that existing object rather than
                                    ' allocating a new one.
                                    Dim strAbbrNo As String = .Item(idx(counter)).AbbrNo
                                    ConvertItem(src, .Item(idx(counter)))
                                    .Item(idx(counter)).AbbrNo = strAbbrNo
                                    counter += 1
                                End If

                            Case Else

                        End Select

                    Next
                End If

            End With
            ' Slots past the returned count keep their previous contents and EditFlag.
            Return counter

        End Function
        '--
#End Region

#Region "Private Method"
        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is NotRegistered; any other send mode counts as
        ''' enabled.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V54Address.CAbbr) As Boolean
            Dim isBooll As Boolean
            'Check Send-Mode enable on v4.x
            Select Case source.WhatIsMySendMode

                'Not supported
                Case V54Common.CEnumDefine.SendModeType.NotRegistered _
                   , V54Common.CEnumDefine.SendModeType.NotRegistered _
                   , V54Common.CEnumDefine.SendModeType.NotRegistered
                    isBooll = False
                Case Else
                    isBooll = True
            End Select

            Return isBooll

        End Function
#End Region

#Region "Convert single item"
        ''' <summary>
        ''' Copies one V54 entry field by field into dest, creating dest when it is Nothing, and
        ''' returns the object it filled. Nested settings are written into sub-objects that dest
        ''' already holds, so those must exist; only ReferLicence is replaced with a new object.
        ''' CreateCollection calls it with Nothing and MoveCollection calls it with an existing list
        ''' item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V54Address.CAbbr, _
                                           ByRef dest As V55Address.CAbbr) As V55Address.CAbbr

            ' Create destination object as necessary
            If dest Is Nothing Then dest = New V55Address.CAbbr

#Region "Convert DataObject to DataObject"
            With dest

                'CAbbr
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'CReferLicence
                .ReferLicence = New V55Address.Parameter.CReferLicence
                ' ReferLicence is not copied as a whole: UseReferLicence and ReferGroupNo get
                ' fixed values and only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'CSendConfiguration
                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup

                    'CNotificationMode
                    With .NotificationMode

                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        'CEmailMode
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With

                    End With

                    'CEmailInfo
                    With .EmailInfo

                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'CAddressInfo
                    With .AddressInfo

                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'CEmailMode
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With

                        'CFtpServerMode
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

                        'CSmbMode
                        With .SmbMode

                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        'CBoxMode
                        With .BoxMode

                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        'CFaxMode
                        With .FaxMode

                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With

                        'CIfaxMode
                        With .IfaxMode

                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With

                        'CSipFaxMode
                        With .SipFaxMode

                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With

                        'CIPAddressFaxMode
                        With .IPAddressFaxMode

                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With

                        'CWebDavMode
                        With .WebDavMode

                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' The address-level AbbrNo and GroupAbbrNo also come from the source,
                        ' separately from the entry's own AbbrNo set above. MoveCollection
                        ' restores only the entry-level one.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'CSMIMESetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType

                        'CDeviceCertSetting
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With


                'CFaxConfiguration
                With .FaxConfiguration

                    With .NetworkFaxMode

                        .Model = source.FaxConfiguration.NetworkFaxMode.Model

                    End With

                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CCommLine
                        With .CommLine

                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'CInOutSide
                        With .InOutSide

                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'CFaxSendMode
                    With .FaxSendMode

                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'CTimer
                        With .Timer

                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'CTimeAccessValue
                            With .TimeAccessValue

                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                            End With

                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'CIfaxCapability
                    With .IfaxMode

                        'CCapability
                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'CResolutionCapability
                            With .ResolutionCapability

                                ' The V54 resolution flags are strings, and ChengeBoolean turns
                                ' them into the Boolean V55 fields, with an empty string becoming
                                ' False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            'CPaperCapability
                            With .PaperCapability

                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            'CCompression
                            With .Compression

                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With

                        End With

                    End With

                End With ' .FaxConfiguration

                ' EditFlag is set last, through the shared V54-to-V55 mapping rather than by a
                ' direct copy.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
#End Region

            Return dest

        End Function


        ''' <summary>
        ''' An empty string gives False, and because a Nothing string equals "" in VB, Nothing gives
        ''' False too. Any other value goes through CBool: "True" or a nonzero number gives True,
        ''' "False" or "0" gives False, and text CBool cannot parse raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function
#End Region

        'V54 -> V55
        Public Shared Function Convert(ByVal sourceList As V54Address.CAbbrCollection) As V55Address.CAbbrCollection

            ' Converts every entry with the reflection-based overload and applies no send-mode
            ' filter, unlike CreateCollection; an empty list gives an empty list.
            Dim retList As New V55Address.CAbbrCollection

            For Each src As V54Address.CAbbr In sourceList
                retList.Add(Convert(src))
            Next

            Return retList

        End Function

        'V54 -> V55
        Public Shared Function Convert(ByVal source As V54Address.CAbbr) As V55Address.CAbbr

            Dim dest As V55Address.CAbbr

            ' SetDefault runs before the reflection transfer and EditFlag is assigned after it, so
            ' the GetEditFlag result is the final EditFlag whatever the transfer wrote.
            dest = New V55Address.CAbbr
            dest.SetDefault(True)

            'Convert from v54 to v55
            CTransferByReflection.Transfer(source, CObj(dest))

            'EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
    ''' <summary>
    ''' Group entries are converted by explicit assignments rather than by reflection, and every
    ''' entry is converted with no send-mode or EditFlag filter.
    ''' </summary>
    Public Class CGroupAbbr

        'V54 -> V55
        Public Shared Function Convert(ByVal sourceList As V54Address.CGroupAbbrCollection) As V55Address.CGroupAbbrCollection

            Dim retList As New V55Address.CGroupAbbrCollection

            For Each src As V54Address.CGroupAbbr In sourceList
                retList.Add(Convert(src))
            Next

            Return retList

        End Function

        'V54 -> V55
        Public Shared Function Convert(ByVal source As V54Address.CGroupAbbr) As V55Address.CGroupAbbr

            Dim dest As V55Address.CGroupAbbr

            dest = New V55Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name

            dest.SendGroup = source.SendGroup

            ' A new AbbrNoList replaces whatever SetDefault left and then receives each member
            ' number string in source order, so the V55 group lists the same members as the V54
            ' one.
            dest.AbbrNoList = New V55Address.Parameter.CAbbrNoList

            Dim str As String

            For Each str In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next

            dest.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the source,
            ' into the ReferLicence object that dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            'EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class

    ''' <summary>
    ''' Holds only shared conversion functions, and each program key is converted without any
    ''' filtering.
    ''' </summary>
    Public Class CProgramKey

        'V54 -> V55
        Public Shared Function Convert(ByVal sourceList As V54Address.CProgramKeyCollection) As V55Address.CProgramKeyCollection

            Dim retList As New V55Address.CProgramKeyCollection

            For Each src As V54Address.CProgramKey In sourceList
                retList.Add(Convert(src))
            Next

            Return retList

        End Function

        'V54 -> V55
        Public Shared Function Convert(ByVal source As V54Address.CProgramKey) As V55Address.CProgramKey

            Dim dest As V55Address.CProgramKey

            dest = New V55Address.CProgramKey
            ' Follows the same order as CAbbr.Convert: defaults first, then the transfer, then
            ' EditFlag last so that the mapped flag wins.
            dest.SetDefault(True)

            'Convert from v54 to v55
            CTransferByReflection.Transfer(source, CObj(dest))

            'EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
