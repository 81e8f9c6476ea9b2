' Converts address-book abbreviation entries from the V63 data objects into V72 data objects. It
' can build a whole new collection, or write changed entries into an existing V72 collection.
' CreateCollection and MoveCollection both use IsEnableSendMode to skip entries whose send mode is
' not registered. Both then pass each entry to ConvertItem, which copies fields by hand and maps
' the edit flag through Common.CCommon.GetEditFlag. The Convert overloads work differently: they
' keep every entry, start from SetDefault(True) and copy through CTransferByReflection.Transfer.
' MoveCollection pairs changed source entries with changed destination slots strictly in order, so
' the order of sourceList decides which slot receives which entry.
Namespace V63toV72.Address

    Public Class CAbbr

#Region "Public Methods"

        ''' <summary>
        ''' Convert data for Data forwarding setting
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destinationList As New DataObjectV72.Device.Address.CAbbrCollection()
            For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                ' Entries with an unregistered send mode are dropped. The result can therefore be
                ' shorter than sourceList, and its positions need not line up with the source. An
                ' empty sourceList gives an empty collection.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem build a fresh V72 entry, which is used
                    ' only through the return value here.
                    destinationList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destinationList
        End Function


        ''' <summary>
        ''' Overwrites existing destination entries with changed source entries and returns how many
        ''' were written. Destination slots are the entries from intStartIndex onward whose flag is
        ''' Modified or Appended. Source candidates are entries flagged Modified, Appended or
        ''' Deleted that also pass IsEnableSendMode. The two are paired in order until either side
        ''' runs out. destList itself is never resized or reassigned; only the entries it already
        ''' holds are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' abbrNoEdit collects the destination indexes of writable slots. It stays Nothing when
            ' no slot qualifies, which the updNum check below guards against.
            Dim abbrNoEdit() As Integer = Nothing
            Dim updNum As Integer = 0
            Dim count As Integer = 0


            ' Nothing is scanned and 0 is returned unless intStartIndex is below destList.Count.
            ' With 5 destination entries, a start index of 5 or more returns 0.
            If intStartIndex < destList.Count Then
                ' The scan runs from intStartIndex to the end of destList, so slots before the
                ' start index are never written.
                For cntIdx As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(cntIdx).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve with upper bound updNum keeps the indexes already
                            ' stored and adds room for one more. After the loop abbrNoEdit has
                            ' exactly updNum elements, in ascending index order.
                            ReDim Preserve abbrNoEdit(updNum)
                            abbrNoEdit(updNum) = cntIdx
                            updNum = updNum + 1
                    End Select
                Next

                ' With no writable slot the source list is not walked at all, and 0 is returned.
                If updNum > 0 Then
                    ' Source entries are taken in collection order, and each eligible one claims
                    ' the next free slot.
                    For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Deleted source entries count as changes here, but a Deleted
                            ' destination entry is never chosen as a slot, because only Modified
                            ' and Appended qualify above.
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(source) Then
                                    ' The limit is checked only once an eligible source is found.
                                    ' Example: slots at indexes 2 and 4 give updNum 2, and there
                                    ' are three eligible sources. The first goes to destList(2),
                                    ' the second to destList(4), and the third meets count = 2 and
                                    ' ends the loop, so 2 is returned and the third source is not
                                    ' written anywhere.
                                    If count >= updNum Then Exit For
                                    ' The slot is not Nothing, since its EditFlag was read above,
                                    ' so ConvertItem writes into that existing object instead of
                                    ' creating one. Fields that ConvertItem does not assign keep
                                    ' their old values, and the slot's edit flag is replaced by
                                    ' the mapped source flag.
                                    ConvertItem(source, destList(abbrNoEdit(count)))
                                    count = count + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result is the number of destination entries overwritten, from 0 up to updNum.
            Return count
        End Function

        ''' <summary>
        ''' Decides whether an entry takes part in CreateCollection and MoveCollection. It returns
        ''' False only when WhatIsMySendMode reports NotRegistered, and True for every other send
        ''' mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV63.Device.Address.CAbbr) As Boolean


            Select Case source.WhatIsMySendMode()
                Case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False
                Case Else

                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Copies one V63 entry into a V72 entry field by field and returns it. When dest is
        ''' Nothing, a new entry is created, and because dest is ByRef the caller's variable also
        ''' points to it. Otherwise the existing object is updated in place. The sub-objects reached
        ''' through the nested With blocks, such as SendConfiguration and FaxConfiguration, are read
        ''' from dest, so they must already exist there or a NullReferenceException follows.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr()
            End If

            With dest
                '-----------------CC_Common
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                '-----------------CC_ReferLicense
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                '----------------SendConfiguration
                With .SendConfiguration
                    ' The send group, notification mode and e-mail subject and contents numbers
                    ' are copied unchanged into the existing SendConfiguration of dest.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '-------------SendConfiguration.NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    '-----------------SendConfiguration.EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '-----------------SendConfiguration.TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '------------------------SendConfiguration.AddressInfo
                    With .AddressInfo

                        ' The settings for every delivery kind (FTP, SMB, box, fax, Internet fax,
                        ' SIP fax, IP address fax, WebDAV and S/MIME) are copied, not only the one
                        ' that SendMode selects.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        '------------------------SendConfiguration.AddressInfo.FtpServerMode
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

                        '----------------------------------SendConfiguration.AddressInfo.SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '----------------------SendConfiguration.AddressInfo.BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '-------------------------------SendConfiguration.AddressInfo.FaxMode
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        '-----------------------------SendConfiguration.AddressInfo.IfaxMode
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        '-------------------------SendConfiguration.AddressInfo.SipFaxMode
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        '-------------------------SendConfiguration.AddressInfo.IPAddress
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        '-------------------------------------SendConfiguration.AddressInfo.WebDavMode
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

                '----------------FaxConfiguration
                With .FaxConfiguration
                    '---------------FaxConfiguration.NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '-----------------------FaxConfiguration.FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '----------------FaxConfiguration.FaxCommonMode.CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '---------------------------------FaxConfiguration.FaxCommonMode.InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '-------------------FaxConfiguration.FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '---------------------FaxConfiguration.FaxSendMode.Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            '-------------FaxConfiguration.FaxSendMode.Timer.TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    '-----------------------FaxConfiguration.IfaxMode
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' Each resolution flag goes through ChengeBoolean, so an empty
                                ' source value becomes False. A value CBool cannot read raises an
                                ' exception that stops the conversion of the whole entry and of
                                ' any collection call that reached it.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '-----FaxConfiguration.IfaxMode.Capability.PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '----------FaxConfiguration.IfaxMode.Capability.Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With

                    End With
                End With

                ' The edit flag is set last from the source. Even when dest is an existing
                ' MoveCollection slot, its old Modified or Appended flag is replaced by the mapped
                ' source flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returning Nothing from a Boolean function yields False, so an empty string maps to
        ''' False. Any other text goes through CBool, which accepts "True" or "False" in any letter
        ''' case, or numeric text where nonzero means True, and throws InvalidCastException
        ''' otherwise.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return Nothing
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Convert　a list of Abbreviation.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destinationList As New DataObjectV72.Device.Address.CAbbrCollection()

            ' Unlike CreateCollection, every entry is kept, including those with an unregistered
            ' send mode. The output has the same count and order as sourceList.
            For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                destinationList.Add(Convert(source))
            Next

            Return destinationList
        End Function

        ''' <summary>
        ''' Please convert a object of Abbreviation.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            Dim dest As New DataObjectV72.Device.Address.CAbbr()
            ' Defaults are applied before the reflection transfer, so the transfer works over a
            ' default-initialised object rather than a bare constructor result.
            dest.SetDefault(True)


            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after the transfer, so the mapped flag overrides whatever the
            ' transfer copied into that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

#End Region

    End Class

End Namespace
