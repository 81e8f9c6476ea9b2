' Converts address-book data from the DataObjectV66 device model into the DataObjectV65 model,
' covering abbreviated addresses (CAbbr), group addresses (CGroupAbbr) and program keys
' (CProgramKey). Abbreviated addresses take two paths. CreateCollection and MoveCollection filter
' items through IsEnableSendMode and copy them field by field with ConvertItem. The Convert
' overloads convert every item by applying defaults to a new object and handing it to
' CTransferByReflection.Transfer. Every per-item conversion ends by mapping the edit flag through
' CCommon.GetEditFlag. MoveCollection writes into existing destination entries instead of adding
' new ones, so the destination must already hold Appended or Modified entries from intStartIndex
' onward.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV65.Common
Imports KON_Device = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports Imp_KON_Device = DRADEVIO.bt.psa.v4.DataObjectV66.Device

Namespace V66toV65.Address
    ''' <summary>
    ''' Ńéóźɥ쥹ǯĴ֑ǯ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 򥳥쥯ˤĹ̿˥󥿥󥹤Ԥޤ
        ''' </summary>
        ''' <param name="sourceList">New 򥳥</param>
        ''' <returns>Old 򥳥쥯</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As Imp_KON_Device.Address.CAbbrCollection) As KON_Device.Address.CAbbrCollection
            ' Builds a fresh V65 collection holding only items whose send mode passes
            ' IsEnableSendMode. Each item becomes a new object because ConvertItem creates one
            ' when it is handed Nothing. Source order is kept, and an empty source gives an empty
            ' collection.
            Dim destList As New KON_Device.Address.CAbbrCollection

            Dim sourceItem As Imp_KON_Device.Address.CAbbr

            For Each sourceItem In sourceList
                If IsEnableSendMode(sourceItem) = True Then
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination slots rather than appending. It first gathers the
        ''' indices, from intStartIndex on, of entries flagged Appended or Modified, then fills
        ''' those slots in order from eligible source items. The result is the number of slots
        ''' filled: never more than the number of slots found, and 0 when intStartIndex is past the
        ''' last entry.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Imp_KON_Device.Address.CAbbrCollection, ByRef destList As KON_Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim index As Integer = 0
            ' Grows by one per matching slot through ReDim Preserve and stays Nothing when nothing
            ' matches, which is why the second phase only runs when count is above 0.
            Dim destIndices() As Integer = Nothing
            Dim count As Integer = 0
            Dim destCnt As Integer = 0

            With destList
                ' A start index beyond the last entry skips the scan, leaving count at 0 so
                ' nothing is written.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' żʬ򤹤
                        Select Case .Item(i).EditFlag
                            ' Appended and Modified fall through to record the index, and any
                            ' other flag skips the entry via Continue For.
                            Case KON_Device.Common.CEnumDefine.EEditFlag.Appended
                            Case KON_Device.Common.CEnumDefine.EEditFlag.Modified

                            Case Else
                                Continue For
                        End Select

                        ' Example: five entries with start index 2, where position 2 is Appended,
                        ' position 3 has some other flag and position 4 is Modified, give
                        ' destIndices {2, 4} and count 2.
                        ReDim Preserve destIndices(count)
                        destIndices(count) = i
                        count += 1
                    Next i
                End If

                If count > 0 Then
                    Dim sourceData As Imp_KON_Device.Address.CAbbr

                    For Each sourceData In sourceList
                        Select Case sourceData.EditFlag
                            ' Only Registered, Deleted and Modified source items are candidates;
                            ' other source flags are passed over without using up a slot.
                            Case Imp_KON_Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 Imp_KON_Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 Imp_KON_Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Items rejected by IsEnableSendMode use no slot, so the k-th slot
                                ' receives the k-th source item that passes both filters. In the
                                ' example above, the first two such items go to positions 2 and 4.
                                If IsEnableSendMode(sourceData) = True Then
                                    ' Once every collected slot is filled, the remaining source
                                    ' items are ignored rather than appended to the destination.
                                    If destCnt >= count Then Exit For
                                    ' The existing entry is passed in as dest, so ConvertItem
                                    ' writes into it instead of allocating. Members ConvertItem
                                    ' does not assign keep whatever that entry held before.
                                    ConvertItem(sourceData, .Item(destIndices(destCnt)))
                                    destCnt += 1
                                End If
                        End Select
                    Next

                End If
            End With
            Return destCnt
        End Function


        ''' <summary>
        ''' A.M.P.M.Fax 11.6,Scanner Tx 12.6̤б
        ''' SendMode.VPIM_FAX(0x04:Notification), SendMode.SIP_FAX(0x0B:A.M.P.M. Fax), SendMode.VPIM_SCAN_TX(0x0C:Scanner Tx)ξϡ̵
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As Imp_KON_Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered; any other send mode
            ' is accepted and the item is converted.
            Select Case source.WhatIsMySendMode()
                Case Imp_KON_Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     Imp_KON_Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     Imp_KON_Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Ǥ򤹤٤ťԡԤޤ
        ''' </summary>
        ''' <param name="source">New Ǹ</param>
        ''' <param name="dest">Old Ǹ</param>
        ''' <returns>Old Ǹ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Imp_KON_Device.Address.CAbbr, ByRef dest As KON_Device.Address.CAbbr) As KON_Device.Address.CAbbr

            ' Reuses a caller-supplied object, as MoveCollection does, and creates one only when
            ' dest is Nothing; because dest is ByRef the new object also reaches the caller's
            ' variable. No SetDefault call is made here, unlike Convert, so members not assigned
            ' below keep their prior values.
            If dest Is Nothing Then
                dest = New KON_Device.Address.CAbbr
            End If

            With dest
                ' ١ǡ
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ͭե饰򥻥åȤޤ
                .ReferLicence = New KON_Device.Address.Parameter.CReferLicence
                ' The licence block has just been replaced by a new object. Usage is always set to
                ' "Level" and the group number to "0", and only the possible level comes from
                ' source, so the source's own usage and group number are dropped.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'Ges 8.1 
                '@@@050217 begin
                '    ### 052228  Fax 1.6,Ifax 2.0,Scan Tx 2.0,Sip Fax 2.1 ֑ ##
                '
                ' NotificationModeΤToinfo,EmailInfo㥳ԡ
                ' ̓ݥ󥺤Fax Notification ലå
                ' XDCS ֑ ELM011053200  2005.11.16
                'Ges 8.1 
                .SendConfiguration.SendGroup = source.SendConfiguration.SendGroup
                ' Notification copies only the on/off switch and the e-mail recipient info; the
                ' subject number, contents number and target address type follow.
                .SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                .SendConfiguration.NotificationMode.EmailMode.ToInfo _
                    = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                .SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                .SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                .SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType
                '@@@050217 end.


                .SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode

                ' Destination details for every delivery type are copied whatever SendMode holds:
                ' e-mail, FTP, SMB, box, fax, Internet fax, SIP fax, IP-address fax and WebDAV.
                ' The destination therefore keeps settings for the inactive modes too.
                .SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                .SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                .SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                .SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                .SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                .SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                .SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                .SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                .SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                .SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                .SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                .SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                .SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                .SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                .SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                .SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                .SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                .SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                .SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                .SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                .SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                .SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                .SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                .SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

                .SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                .SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                'Ges8.1 
                .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                ' Certificate size and data are taken together from source; the size is not
                ' recomputed from the data, so the two stay exactly as the source paired them.
                .SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                .SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                .SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                .SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

            End With

            '@@@2006.08.22 - MOD[FAX Notification(#JPNIF-3600)]-S 
            With dest.FaxConfiguration
                ' No nested fax objects are created here, so dest.FaxConfiguration and each
                ' sub-object it walks into must already exist on dest, or the assignment fails.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'FaxCommonMode 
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

                'FaxSendMode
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

                'IfaxMode 
                With .IfaxMode
                    'IfaxCapability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        '掠٥
                        With .ResolutionCapability
                            ' The V66 resolution flags are strings while the V65 ones are Boolean,
                            ' so each goes through ChengeBoolean; an empty string becomes False
                            ' instead of making CBool throw.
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

            '20070307 - GES3 ADD [EditFlag] - Start
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '20070307 - GES3 ADD [EditFlag] - End
            Return dest
        End Function

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, because VB's = treats Nothing as
            ' equal to "". Otherwise CBool decides: "True" or "1" gives True, "0" gives False, and
            ' other text such as "yes" throws InvalidCastException.
            If strParam = "" Then
                '@@@ 050216 When the parameter is "" to convert into boolean, the value of False fix 
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä̤ťԡԤ
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Imp_KON_Device.Address.CAbbrCollection) As KON_Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every item is converted with no send-mode filter, each into
            ' a new object, in source order.
            Dim destList As New KON_Device.Address.CAbbrCollection

            For Each sourceItem As Imp_KON_Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä˥ԡԤ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Imp_KON_Device.Address.CAbbr) As KON_Device.Address.CAbbr
            Dim dest As New KON_Device.Address.CAbbr

            ' Defaults are applied before the transfer, so any member Transfer does not set holds
            ' a default rather than an unset value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' EditFlag is assigned after the transfer, so the value mapped by CCommon.GetEditFlag
            ' is what remains, whatever Transfer wrote to that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

    ''' <summary>
    ''' 롼ץǡ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä˥ԡԤ
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Imp_KON_Device.Address.CGroupAbbrCollection) As KON_Device.Address.CGroupAbbrCollection
            ' Every group is converted, none filtered out, each into a new V65 object, keeping
            ' source order.
            Dim destList As New KON_Device.Address.CGroupAbbrCollection

            For Each sourceItem As Imp_KON_Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä˥ԡԤ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Imp_KON_Device.Address.CGroupAbbr) As KON_Device.Address.CGroupAbbr
            ' Unlike CAbbr.Convert and CProgramKey.Convert, the group is copied explicitly field
            ' by field after defaults are set, not through CTransferByReflection.
            Dim dest As New KON_Device.Address.CGroupAbbr

            '     -- 00a5ك
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list replaces whatever SetDefault left there and then receives each source
            ' number in source order. Duplicates in the source stay duplicated, and an empty
            ' source gives an empty list.
            dest.AbbrNoList = New KON_Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            '@@@041001 JDB-SCCS-MOD-S [HDD Format #17622, If Ges =5.3/Gts =3.3/Gus =2.0/Gbs=2.5 , Quickset don't work] 
            dest.Model = source.Model

            '@@@050121  [#24095] (IT Convert)
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' All three licence fields come from source here, whereas CAbbr.ConvertItem forces
            ' usage to "Level" and the group number to "0".
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '20070307 - GES3 ADD [EditFlag] - Start
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '20070307 - GES3 ADD [EditFlag] - End

            Return dest

        End Function
    End Class

    ''' <summary>
    ''' ץ饹ܥǡ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä˥ԡԤ
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Imp_KON_Device.Address.CProgramKeyCollection) As KON_Device.Address.CProgramKeyCollection
            ' Converts every program key into a new object, in source order, with no filtering.
            Dim destList As New KON_Device.Address.CProgramKeyCollection

            For Each sourceItem As Imp_KON_Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' IImp_KON_Deviceimp_KON_Deviceɤä˥ԡԤ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Imp_KON_Device.Address.CProgramKey) As KON_Device.Address.CProgramKey
            ' Follows the same steps as CAbbr.Convert: defaults first, then
            ' CTransferByReflection.Transfer, then the mapped EditFlag last so it overrides
            ' anything the transfer wrote.
            Dim dest As New KON_Device.Address.CProgramKey

            '     -- 00a5ك
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '20070307 - GES3 ADD [EditFlag] - Start
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            '20070307 - GES3 ADD [EditFlag] - End

            Return dest
        End Function
    End Class
End Namespace
