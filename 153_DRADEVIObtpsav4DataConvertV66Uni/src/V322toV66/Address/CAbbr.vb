' Converts V322 CAbbr address entries into V66 CAbbr entries. CreateCollection builds a new V66
' list from each source entry whose send mode passes IsEnableSendMode. MoveCollection instead
' writes source entries into existing V66 slots flagged Appended or Deleted, starting at a given
' index, and reports how many slots it filled. Both paths go through ConvertItem, which copies an
' entry field by field into a supplied V66 object, or into a new one when none is passed.
' MoveCollection keeps each target slot's own AbbrNo, so entry numbering in the destination list
' does not come from the source.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports conv = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V322toV66.Common.CCommon

Namespace V322toV66.Address

    Public Class CAbbr
        ''' <summary>
        ''' Returns a new list in source order that holds only the entries IsEnableSendMode accepts.
        ''' An empty source gives an empty list. Each converted item is a fresh V66 object, because
        ''' Nothing is passed as the target.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection
            Dim cur As DataObjectV322.Device.Address.CAbbr

            For Each cur In sourceList
                ' Entries whose send mode is NotRegistered are dropped here and never reach the
                ' destination list.
                If (IsEnableSendMode(cur) = True) Then
                    destList.Add(ConvertItem(cur, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills reusable slots of destList from sourceList and returns the number of slots
        ''' written. When intStartIndex is past the last index, or no slot qualifies, nothing
        ''' changes and 0 is returned. For example, with five destination items, intStartIndex 2,
        ''' and items 2 and 4 flagged Appended or Deleted, the slots are {2, 4}. The first two
        ''' accepted source entries are written into items 2 and 4, the loop stops at the third, and
        ''' 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            Dim i, l As Integer
            ' Holds the indices of destination items that may be overwritten, in ascending order;
            ' l counts them and intRet counts those already used.
            Dim cnvList() As Integer = Nothing
            l = 0
            Dim intRet As Integer = 0

            Dim srcItem As DataObjectV322.Device.Address.CAbbr

            With destList
                If (intStartIndex <= (.Count - 1)) Then
                    ' Only items at or after intStartIndex are considered, so earlier destination
                    ' entries are never touched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per qualifying slot, so after the
                                ' loop its length equals l.
                                ReDim Preserve cnvList(l)
                                cnvList(l) = i
                                l += 1
                        End Select
                    Next
                    If (l > 0) Then
                        ' Source entries with any other edit flag are skipped, as are those that
                        ' IsEnableSendMode rejects.
                        For Each srcItem In sourceList
                            Select Case srcItem.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Each accepted source entry takes the next free slot. Once
                                    ' every slot is filled, the remaining items are not moved.
                                    If (IsEnableSendMode(srcItem) = True) Then
                                        If intRet >= l Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source value, so
                                        ' the slot's own number is saved first and written back
                                        ' afterwards.
                                        Dim strAbbrNo As String = .Item(cnvList(intRet)).AbbrNo
                                        ' The slot already holds an object, so ConvertItem fills
                                        ' that object rather than creating a new one. Its EditFlag
                                        ' ends up as the value mapped from the source entry.
                                        ConvertItem(srcItem, .Item(cnvList(intRet)))
                                        .Item(cnvList(intRet)).AbbrNo = strAbbrNo
                                        intRet += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return intRet
        End Function

        ''' <summary>
        ''' Returns False only when the entry's send mode is NotRegistered, and True for every other
        ''' mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV322.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies each listed field of source onto dest, creating dest when it is Nothing; the
        ''' caller's variable then refers to the new object, which is also returned. Nested parts of
        ''' dest, such as SendConfiguration, FaxConfiguration and their members, are used without
        ''' checks, so they must already exist on the target object. Every nested part of source is
        ''' read the same way.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '参照権限はVer.3.xに該当設定がない為、固定値を設定
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                ' Only the permitted level comes from the source; the other two values are the
                ' same for every converted entry. A new ReferLicence object replaces any existing
                ' one, so a slot reused by MoveCollection loses its earlier values here.
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                        ' SendMode is copied directly, and every mode-specific block below is
                        ' copied whichever mode is selected, so data for unused modes also carries
                        ' over.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' Passwords are copied exactly as stored in the source.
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
                        ' This AbbrNo belongs to AddressInfo and is separate from the entry-level
                        ' AbbrNo that MoveCollection restores; this one is always taken from the
                        ' source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                Dim f As DataObjectV66.Device.Address.Parameter.CFaxConfiguration
                f = .FaxConfiguration
                With f
                    '本体機種はVer.6.0追加なので機種情報を設定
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
                            ' Each Ifax capability and resolution value passes through
                            ' conv.ChengeBoolean to obtain the V66 Is* value, whereas the paper
                            ' and compression flags below are copied directly.
                            .IsIfaxCapability = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = conv.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' The edit flag is mapped through conv.GetEditFlag last, so the converted entry
                ' carries the source entry's edit state in its V66 form.
                .EditFlag = conv.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
    End Class

End Namespace
