' Converts address entries from the V421 data objects to the V41 data objects, either as whole
' collections or by writing into existing V41 entries. CreateCollection and MoveCollection both
' drop entries that IsEnableSendMode rejects, and both hand the field copy to ConvertItem, which
' copies member by member. The Convert overloads instead copy by reflection onto a defaulted
' object and convert every entry. MoveCollection pairs source entries with destination slots
' flagged Appended or Modified and overwrites those slots in order. Every path maps the edit flag
' through Common.CCommon.GetEditFlag, because the two versions use separate edit-flag enums.
Namespace V421toV41.Address
Public Class CAbbr

#Region "Methods"


    'UnityListの変換
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

        ' Each call builds a new collection and appends entries in source order, so skipped
        ' entries shift later ones forward. For example, with three source entries where the
        ' second has a fax send mode, the result has two entries and the third source entry ends
        ' up at index 1.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
        For Each tmp As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is Fax or NotRegistered are left out entirely rather than
            ' converted.
            If (IsEnableSendMode(tmp) = False) Then
                Continue For
            End If
            ' Passing Nothing as the destination makes ConvertItem allocate a fresh V41 entry for
            ' each source entry.
            destList.Add(ConvertItem(tmp, Nothing))
        Next

        Return destList

    End Function


    ''' <summary>
    ''' Overwrites destination entries at or after intStartIndex whose EditFlag is Appended or
    ''' Modified, pairing them in order with eligible source entries, and returns how many were
    ''' overwritten. For example, destList has 5 entries, intStartIndex is 2, and entries 3 and 4
    ''' are Modified, so the slots are {3, 4}. The first two eligible source entries are then
    ''' written into positions 3 and 4, and the method returns 2. Entries before the start index, or
    ''' with other flags, are never touched, and no entries are added or removed.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer


        Dim targetIndex As Integer
        Dim intEditApp() As Integer
        Dim intEditCount As Integer = 0
        Dim i As Integer = 0

        ' 起点indexより後ろでアプリケーションで追加、修正されたデータを検索
        With destList
            ' When intStartIndex is past the last entry, including when destList is empty, no
            ' slots are collected, the second phase is skipped, and the method returns 0.
            If (intStartIndex <= (.Count - 1)) Then
                For targetIndex = intStartIndex To .Count - 1
                    Select Case .Item(targetIndex).EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The slot array grows by one per match, so it holds the matching
                            ' indexes in ascending order. It stays unallocated when nothing
                            ' matches, which is why the second phase is guarded by intEditCount.
                            ReDim Preserve intEditApp(intEditCount)
                            intEditApp(intEditCount) = targetIndex
                            intEditCount += 1

                    End Select
                Next targetIndex
            End If

            If (intEditCount > 0) Then
                For Each tempEditApp As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
                    With tempEditApp
                        ' Only source entries flagged Registered, Appended or Modified can take a
                        ' slot; entries with any other flag are passed over without using one.
                        Select Case .EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Exit Select skips an entry with a rejected send mode without
                                ' advancing i, so its slot goes to the next eligible entry. This
                                ' matches the filtering in CreateCollection.
                                If (IsEnableSendMode(tempEditApp) = False) Then
                                    Exit Select
                                End If
                                ' The walk stops once every slot is filled, and surplus source
                                ' entries are ignored. If there are fewer eligible entries than
                                ' slots, the remaining slots keep their old contents and the
                                ' return value is below intEditCount.
                                If (i >= intEditCount) Then
                                    Exit For
                                End If
                                ' ConvertItem receives an existing entry here, so it overwrites
                                ' that object's fields in place, including its EditFlag, instead
                                ' of creating a new entry.
                                ConvertItem(tempEditApp, destList.Item(intEditApp(i)))
                                i += 1
                        End Select
                    End With
                Next
            End If

        End With

        ' i is the number of slots actually overwritten.
        Return i

    End Function


    'app送信対応
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As Boolean

        ' Eligibility depends only on the send mode the entry reports: the Fax and NotRegistered
        ' modes give False, and every other mode gives True.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.Fax, _
                DataObjectV421.Device.Common.CEnumDefine.SendModeType.Fax, _
                DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function



    ''' <summary>
    ''' Copies each mapped field of source onto dest, allocating dest when it is Nothing, and
    ''' returns the object dest refers to afterwards. Callers can therefore use either the return
    ''' value or the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' use refer licence
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter.CReferLicence
            ' The reference licence is replaced with a new object instead of being copied. Only
            ' ReferPossibleLevel comes from source; UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0" for every entry converted here.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"


            ' The send configuration is written into the nested objects dest already holds; none
            ' of them are created here. Every nested object reached through With must therefore
            ' exist on dest before the call.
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
                    ' Settings for every address mode (email, FTP, SMB, box, fax, IP-fax, WebDAV)
                    ' are copied whatever SendMode is selected, so inactive modes carry over too.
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
                        ' Start Date:2006/04/12 DataObjectV421-1.038.00.003
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        ' End Date:2006/04/12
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

                    'Start Date : 2005/10/26
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    'End Date : 2005/10/26

                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' Start CMS対応　2006/7/4
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The S/MIME values are copied field by field into dest's existing
                    ' SmimeSetting rather than by replacing that object.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' Start 2007/4/4 CMS対応 S/MIME使用
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    ' End 2007/4/4 S/MIME使用

                    ' End CMS対応　2006/7/4
                End With
            End With

            '次バージョン対応:================================================
            With .FaxConfiguration
                ' The fax configuration uses the same in-place copy into dest's existing
                ' NetworkFaxMode, FaxCommonMode, FaxSendMode and IfaxMode objects.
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

                        '2007/02/20 SP-A START add ifax capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        '2007/02/20 SP-A

                        With .ResolutionCapability

                            ' The V421 resolution values are strings while the V41 ones are
                            ' Boolean, so each one goes through ChengeBoolean, where empty text
                            ' becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        With .PaperCapability

                            ' Paper-width and compression flags already share a type in both
                            ' versions, so they are assigned directly without conversion.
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

            ' EditFlag is set last and mapped through GetEditFlag, because the V421 and V41
            ' EEditFlag enums belong to different namespaces.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Turns textual flag values into Boolean. Empty text gives False; any other text goes through
    ''' CBool, so "True", "False" or numeric text convert (non-zero counts as True), and any other
    ''' text raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function


    ''' <summary>
    ''' リストの一括変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this converts every source entry with no send-mode filtering,
        ' and it uses the reflection-based single-item Convert rather than ConvertItem.
        Dim list As New DataObjectV41.Device.Address.CAbbrCollection

        For Each tmpSourceAbbr As DataObjectV421.Device.Address.CAbbr In sourceList
            list.Add(Convert(tmpSourceAbbr))
        Next

        Return list

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

        ' dest is defaulted before the reflection copy, so any member the transfer does not write
        ' keeps its default value.
        Dim dest As New DataObjectV41.Device.Address.CAbbr
        dest.SetDefault(True)

        Dim destObj As Object = dest
        CTransferByReflection.Transfer(source, destObj)

        ' EditFlag is assigned after the transfer, so the mapped value replaces whatever the
        ' reflection copy left in that member.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
