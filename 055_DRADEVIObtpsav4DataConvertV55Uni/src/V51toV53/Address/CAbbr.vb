' Converts address-book abbreviation entries from the V51 data objects to their V53 counterparts,
' either into a new collection or into existing slots of a V53 collection. CreateCollection and
' MoveCollection both use IsEnableSendMode to drop entries whose send mode is NotRegistered. Each
' kept entry then goes to ConvertItem, which copies fields one by one into a new or given V53
' object. The two Convert overloads take a different path: they convert every entry without
' filtering, start from V53 defaults and copy same-named properties by reflection. Every path maps
' EditFlag through CCommon.GetEditFlag rather than copying it.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V51toV53.Address
    ''' <summary>
    ''' Holds only shared functions and keeps no state between calls, so callers need no particular
    ''' call order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V53 collection in source order. Entries with send mode NotRegistered are
        ''' skipped, so the result can be shorter than sourceList, and an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            '送信機能未設定は、コレクションに詰め直し
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V53 object, which is then
                    ' added.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place rather than adding new ones, and returns
        ''' how many it overwrote. Only slots at or after intStartIndex whose EditFlag is Appended
        ''' or Modified are reused. Only source entries flagged Registered, Appended or Modified
        ''' with a registered send mode are taken, and they are paired with the slots in order.
        ''' Example: destList flags Registered, Appended, Registered, Modified with intStartIndex 1
        ''' give slots 1 and 3; with five eligible source entries, the first two fill those slots
        ''' and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, _
                                               ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCount As Integer
            ' Holds the destList indices that may be overwritten and grows one element at a time.
            ' It stays Nothing when no slot qualifies, which the intCount check below guards.
            Dim editFlagList() As Integer = Nothing
            intCount = 0
            ' Counts the source entries written so far, and also serves as the position in
            ' editFlagList of the next slot to fill.
            Dim nCounter As Integer = 0

            Dim item As DataObjectV51.Device.Address.CAbbr
            With destList
                ' Nothing is written unless intStartIndex is below Count; the result is then
                ' 0.
                If intStartIndex < .Count Then
                    'これからコピーするアイテムへのエディットフラグ編集可能数を設定
                    For i = intStartIndex To .Count - 1
                        ' The Appended and Modified cases are empty, so execution falls out of the
                        ' Select and records the index. Every other flag, such as Registered,
                        ' skips the slot.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve keeps the indices already stored while extending the
                        ' array to intCount + 1 elements.
                        ReDim Preserve editFlagList(intCount)
                        editFlagList(intCount) = i
                        intCount += 1
                    Next

                    ' With no reusable slot, the source is never read and 0 is returned.
                    If intCount > 0 Then
                        '最大数制限を考慮して、可能数分をコピー
                        For Each item In sourceList
                            ' Stops once every collected slot has been filled, so any further
                            ' eligible source entries are ignored rather than appended.
                            If nCounter >= intCount Then
                                Exit For
                            End If
                            ' Source entries with any other flag are passed over and do not use up
                            ' a slot.
                            Select Case item.EditFlag
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' An eligible flag alone is not enough: an entry with a
                                    ' NotRegistered send mode also leaves the slot for the next
                                    ' source entry.
                                    If IsEnableSendMode(item) Then
                                        ' The slot item is not Nothing here, so ConvertItem writes
                                        ' into the existing collection item instead of allocating
                                        ' one, and its return value is not needed.
                                        ConvertItem(item, .Item(editFlagList(nCounter)))
                                        nCounter += 1
                                    End If
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of slots written, from 0 up to intCount.
            Return nCounter
        End Function

        '送信機能設定を持つ？
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            ' Returns False only for NotRegistered; any other send mode value counts as set.
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V51 entry field by field into dest, creating a new V53 object when dest is
        ''' Nothing. Because dest is ByRef, the caller's variable refers to that new object as well
        ''' as receiving it as the result. The nested With blocks write into sub-objects reached
        ''' through dest, so those must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced rather than filled in. Only the level comes from
                ' the source; the use mode is fixed to "Level" and the group number to "0".
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel   '	表示権限レベル
                .ReferLicence.ReferGroupNo = "0"                                            '	参照制限対象グループ登録No	Default


                ' Send settings are copied for every transport (email, FTP, SMB, box, fax, IP fax,
                ' SIP fax, IP address fax, WebDAV) whatever SendMode is active, so settings for
                ' unused transports are carried over too.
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
                        ' S/MIME settings are copied member by member into dest's own
                        ' SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With
                ' Fax settings get the same one-to-one copy as the send settings, with the
                ' resolution flags as the only converted values.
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
                        '------------20080725 V30タア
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

                                ' The V51 resolution capabilities are strings while the V53 ones
                                ' are Boolean, so each goes through ChengeBoolean, where an empty
                                ' string becomes False.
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

                ' EditFlag is mapped between the two versions' own EEditFlag enumerations rather
                ' than copied directly.
                .EditFlag = DataConvertV55.UnityToUnity.V51toV53.Common.CCommon.GetEditFlag(source.EditFlag)
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Turns a V51 string flag into a Boolean. An empty string or Nothing gives False; any
        ''' other value goes through Visual Basic's implicit String-to-Boolean conversion. That
        ''' conversion accepts "True" or "False" in any letter case and numeric text, with zero
        ''' meaning False, and raises InvalidCastException for other text.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

#Region "20100303 追加"
        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="sourceList">継承元のバージョンのコレクション</param>
        ''' <returns>１つ上のバージョンのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every entry, including those with send mode
            ' NotRegistered.
            Dim dest As New DataObjectV53.Device.Address.CAbbrCollection

            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                ' Resolves to the single-item overload below, so each entry goes through defaults,
                ' reflection transfer and EditFlag mapping.
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="source">継承元のバージョンのオブジェクト</param>
        ''' <returns>１つ上のバージョンのオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            Dim dest As New DataObjectV53.Device.Address.CAbbr
            ' SetDefault runs first so that properties the reflection transfer does not match keep
            ' their defaults. EditFlag is set after the transfer so the mapped V53 value replaces
            ' anything copied.
            dest.SetDefault(True)

            ' プロパティと項目名が一致しているもの
            CTransferByReflection.Transfer(source, dest)
            ' 一致しないもの独自に加工して値を取得する
            dest.EditFlag = DataConvertV55.UnityToUnity.V51toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region
    End Class
End Namespace
