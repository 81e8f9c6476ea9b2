' Converts V322 address-book entries into V612 entries. CreateCollection builds a new V612 list
' from each source entry that passes IsEnableSendMode. MoveCollection instead writes source
' entries back over the already edited entries of an existing V612 list. Both hand each entry to
' ConvertItem, which copies properties one by one into either a new object or the one passed in,
' so one routine serves both fresh creation and in-place overwrite. The two collection routines
' pair source and destination entries purely by their order, never by AbbrNo or any other key.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter

Namespace V322toV612.Address
    ''' <summary>
    ''' V322 → V612
    ''' アドレス帳登録機能
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' リスト全件
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection) As V612.Device.Address.CAbbrCollection

            ' The result is always a new collection, so an empty source list yields an empty V612
            ' list.
            Dim destList As New V612.Device.Address.CAbbrCollection

            ' Source order is kept. Skipped entries leave no gap, so once any entry is filtered
            ' out, destination positions no longer match source positions.
            For Each Abbr As V322.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(Abbr) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V612 object for each
                    ' entry, so no two list items share an instance.
                    destList.Add(ConvertItem(Abbr, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 編集分のみ差分をmerge
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection, ByRef destList As V612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites destination entries flagged Modified or Appended, at or after
            ' intStartIndex, with converted source entries taken in order. It returns how many
            ' were overwritten.
            Dim i As Integer
            Dim count As Integer = 0
            Dim destIndex() As Integer = Nothing
            Dim j As Integer = 0

            With destList '編集分のみ差分をmerge
                ' If intStartIndex is past the last index, or the list is empty, nothing is
                ' touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' First pass: record the positions of editable slots. For example, with
                    ' intStartIndex = 2 and Modified at 3 and Appended at 5, destIndex becomes {3,
                    ' 5} and count becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V612.Device.Common.CEnumDefine.EEditFlag.Modified, V612.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one on each hit and stays Nothing until the
                                ' first match, which is why the second pass is guarded by count >
                                ' 0.
                                ReDim Preserve destIndex(count)
                                destIndex(count) = i
                                count += 1
                            Case Else
                                'do nothing
                        End Select
                    Next

                    ' The source list is walked only when at least one slot was found.
                    If count > 0 Then
                        Dim Abbr As V322.Device.Address.CAbbr

                        ' Second pass: source entries flagged Registered, Appended or Modified are
                        ' eligible, and any other flag is skipped.
                        For Each Abbr In sourceList
                            Select Case Abbr.EditFlag
                                Case V322.Device.Common.CEnumDefine.EEditFlag.Registered, V322.Device.Common.CEnumDefine.EEditFlag.Appended, V322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' アドレス帳の送信機能"ADBOX"はIIBへは送信しない。送信機能="ADBOX"のまま書き戻されると壊れた状態になる
                                    If IsEnableSendMode(Abbr) AndAlso j < count Then
                                        ' The destination item is passed non-Nothing, so
                                        ' ConvertItem overwrites that object in place. destList
                                        ' itself is never reassigned despite being ByRef; only its
                                        ' items change.
                                        ConvertItem(Abbr, .Item(destIndex(j)))
                                        j += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' j lies between 0 and count and equals the number of destination entries actually
            ' overwritten.
            Return j
        End Function

        ''' <summary>
        ''' V612に変換されない送信先を判定
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V322.Device.Address.CAbbr) As Boolean
            ' Only the NotRegistered send mode returns False, and every other send mode is
            ' accepted for conversion.
            Select Case source.WhatIsMySendMode()
                Case V322.Device.Common.CEnumDefine.SendModeType.NotRegistered, V322.Device.Common.CEnumDefine.SendModeType.NotRegistered, V322.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' V322 → V612
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.Address.CAbbr, ByRef dest As V612.Device.Address.CAbbr) As V612.Device.Address.CAbbr

            ' Because dest is ByRef, a caller passing Nothing gets the new object in its own
            ' variable. A non-Nothing dest is reused: every property listed below is overwritten,
            ' and properties not listed keep their previous values.
            If dest Is Nothing Then
                dest = New V612.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '' 共通
                .ReferLicence = New V612.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is replaced by a new object on every call. Only the refer level
                ' comes from the source, while UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0", whatever the source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here the nested With blocks write into dest's existing sub-objects rather
                ' than replacing them. The source's nested objects are read without null checks,
                ' so both sides must already have them populated.
                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '●E-Mail 情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '●通常モードの情報
                    With .AddressInfo
                        ' ConvertItem copies the send mode as it is and does no filtering itself.
                        ' Only the collection routines exclude entries through IsEnableSendMode,
                        ' so a direct caller can convert any entry.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' FTP credentials are copied as stored, with no transformation.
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

                        'SipFax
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

                        '' S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' S/MIME settings are copied field by field into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as a whole value.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                '●FAX
                With .FaxConfiguration

                    ' FAX 種類のセット
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' 共通
                    With .FaxCommonMode
                        ' The FAX common settings (capability, line, overseas, ECM, V.34, in/out
                        ' side, original count, check) map one to one onto same-named V612
                        ' properties.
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

                    ' 送信モード
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' タイマー送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' Timer hour and minute are copied without any range check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode

                        '仕様
                        With .Capability
                            ' These iFAX capability and resolution values pass through
                            ' Common.CCommon.ChengeBoolean before being stored in the Is-prefixed
                            ' V612 properties. The paper and compression flags below are assigned
                            ' directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            '解像度
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '種類
                            With .PaperCapability
                                ' Paper width flags already have matching types on both sides and
                                ' are assigned directly.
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

                ' The edit flag is mapped through Common.CCommon.GetEditFlag instead of assigned,
                ' because the V322 and V612 EEditFlag enums are distinct types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With '' end of <dest>

            ' The returned object is the same instance now held in the ByRef dest.
            Return dest
        End Function
    End Class
End Namespace
