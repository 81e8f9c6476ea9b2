' Converts address-book data from the V612 data-object model to the V51 model: abbreviated-dial
' entries, group entries and program keys. CAbbr has two routes. ConvertItem copies a fixed set of
' fields by hand. CreateCollection uses it to build a new list, and MoveCollection uses it to
' overwrite modified or deleted slots of an existing V51 list; both drop entries whose send mode
' is not registered, IFAX or WebDAV. Convert starts from SetDefault(True) and copies members
' through CTransferByReflection, and CProgramKey uses the same pattern. Every converted item has
' its EditFlag mapped by CCommon.GetEditFlag, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Namespace V612toV51.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V51 list in source order, converting each kept entry with ConvertItem.
        ''' Unlike MoveCollection it ignores the source EditFlag, so unchanged entries are converted
        ''' too. An empty source yields an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV51.Device.Address.CAbbrCollection
            For Each target As DataObjectV612.Device.Address.CAbbr In sourceList
                If Not IsEnableSendMode(target) Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem allocate a fresh V51 object for each entry, so
                ' no two list items share an instance.
                destList.Add(CAbbr.ConvertItem(target, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Writes edited source entries into existing destList slots starting at intStartIndex, and
        ''' returns how many slots were overwritten. Nothing is written when intStartIndex is not
        ''' below destList.Count.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection _
                                              , ByRef destList As DataObjectV51.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destList indices of reusable slots in ascending order; it stays Nothing
            ' until the first slot is found.
            Dim destIndexer() As Integer = Nothing
            ' Count of slots collected so far, which is also the next free position in
            ' destIndexer.
            Dim ubIndexer As Integer
            Dim rtnValue As Integer

            ubIndexer = 0
            rtnValue = 0

            ' set target list
            With destList
                ' With intStartIndex at or past the end (for example 5 on a list of 5), both loops
                ' are skipped and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        ' The empty Modified and Deleted cases fall out of the Select and record
                        ' the index; any other flag skips the slot. For example, from index 3 with
                        ' flags Modified, unchanged, Deleted at 3, 4, 5, destIndexer becomes {3,
                        ' 5}.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per slot, and Preserve keeps the indices
                        ' already stored; when ubIndexer is 0 the array gets length 1.
                        ReDim Preserve destIndexer(ubIndexer)

                        destIndexer(ubIndexer) = i
                        ubIndexer += 1
                    Next

                    ' When no slot qualifies, the source is not scanned at all.
                    If ubIndexer > 0 Then
                        ' copy to list
                        For Each targetImage As DataObjectV612.Device.Address.CAbbr In sourceList
                            ' Only Appended, Modified or Deleted source entries are candidates;
                            ' unchanged entries never overwrite a slot.
                            Select Case targetImage.EditFlag
                                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' After the last free slot is filled, the loop still runs to
                                    ' the end but skips every remaining entry.
                                    If Not IsEnableSendMode(targetImage) OrElse rtnValue >= ubIndexer Then
                                        Continue For
                                    End If
                                    ' rtnValue is both the count so far and the index of the next
                                    ' free slot. For example, with slots 3 and 7 free, the first
                                    ' eligible entry goes to slot 3 and the second to slot 7.
                                    ' Eligible source entries beyond the free slots are not moved.
                                    Dim strAbbrNo As String = destList(destIndexer(rtnValue)).AbbrNo
                                    ' dest is not Nothing here, so ConvertItem writes into the
                                    ' existing slot object. That overwrites AbbrNo with the
                                    ' source's value, which the next line restores, so the slot
                                    ' keeps its own number but takes the source content and
                                    ' EditFlag.
                                    CAbbr.ConvertItem(targetImage, destList(destIndexer(rtnValue)))
                                    destList(destIndexer(rtnValue)).AbbrNo = strAbbrNo
                                    rtnValue += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of slots overwritten, which can be fewer than the eligible source
            ' entries.
            Return rtnValue
        End Function

        ''' <summary>
        ''' Returns False for NotRegistered, IFAX and WebDAV, as reported by WhatIsMySendMode, and
        ''' True for every other mode. Both CreateCollection and MoveCollection use it to leave such
        ''' entries out.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
            Dim rtnValue As Boolean = True

            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered, SendModeType.IFAX, SendModeType.WebDAV
                    rtnValue = False
            End Select

            Return rtnValue
        End Function

        ''' <summary>
        ''' If dest is Nothing, a new object is created and, through ByRef, handed back to the
        ''' caller's variable; the same object is also returned. Fields are written into dest's
        ''' existing nested objects, so any V51 member not listed below keeps whatever value dest
        ''' already had, which matters when MoveCollection reuses a slot.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'Set a fixed value
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Inside the nested With blocks, each leading dot refers to the innermost dest
                ' object, while the source is always reached by its full path.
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

                        ' This AbbrNo sits under AddressInfo and is separate from the top-level
                        ' AbbrNo. MoveCollection restores only the top-level one, so this value is
                        ' always taken from the source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' The fax settings are copied member by member, so the V51 FaxConfiguration must
                ' already hold its nested objects.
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
                                ' The V612 resolution values are strings, and ChengeBoolean turns
                                ' an empty string into False instead of letting CBool fail on it.
                                .IsResol200_100 = ChengeBoolean( _
                                    source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean( _
                                    source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean( _
                                    source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean( _
                                    source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean( _
                                    source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' The EditFlag is mapped last. A reused slot in MoveCollection therefore ends up
                ' with the source's mapped flag, for example Appended, rather than its own earlier
                ' Modified or Deleted.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
        ''' <summary>
        ''' An empty string, and also Nothing because VB compares Nothing equal to String.Empty,
        ''' gives False. Otherwise CBool parses the text: "True" or "False" in any case, or a number
        ''' such as "1" (True) or "0" (False). Any other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim rtnValue As Boolean = False
            If strParam = String.Empty Then
                rtnValue = False
            Else
                rtnValue = CBool(strParam)
            End If
            Return rtnValue
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based Convert with no send-mode or EditFlag
        ''' filtering, unlike CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            Dim destLsit As New DataObjectV51.Device.Address.CAbbrCollection
            For Each targetImage As DataObjectV612.Device.Address.CAbbr In sourceList
                destLsit.Add(CAbbr.Convert(targetImage))
            Next

            Return destLsit
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first, so members the reflection transfer does not fill keep their
        ''' defaults. EditFlag is assigned after the transfer, so the mapped value wins over
        ''' anything the transfer wrote there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            Dim dest As New DataObjectV51.Device.Address.CAbbr
            dest.SetDefault(True)

            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)

            ' additional set
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    ''' <summary>
    ''' Copies group entries field by field with no send-mode filtering; the list overload keeps
    ''' source order.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV51.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV51.Device.Address.CGroupAbbrCollection
            For Each target As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destList.Add(CGroupAbbr.Convert(target))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV51.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV51.Device.Address.CGroupAbbr
            ' SetDefault(True) runs before the copies, so any V51 members not assigned below keep
            ' their default values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left there. Source numbers are added in
            ' order, duplicates included, and an empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source. They
            ' are written into the ReferLicence object dest already holds after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV51.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV51.Device.Address.CProgramKeyCollection
            For Each target As DataObjectV612.Device.Address.CProgramKey In sourceList
                destList.Add(CProgramKey.Convert(target))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Follows the same steps as CAbbr.Convert: defaults first, then reflection transfer, then
        ''' the mapped EditFlag.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV51.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As New DataObjectV51.Device.Address.CProgramKey
            dest.SetDefault(True)

            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
