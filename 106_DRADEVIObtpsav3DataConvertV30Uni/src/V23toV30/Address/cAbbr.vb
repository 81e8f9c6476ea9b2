' Converts version 2.3 CAbbr address entries to version 3.0, skipping any entry whose send mode is
' SMB_OFFICE, WEB_DAV or OFFICESERVER (the IsEnableSendMode check). CreateCollection builds a
' fresh list of converted entries. MoveCollection instead overwrites existing destination records
' that are flagged Appended or Modified, pairing them with qualifying source entries purely by
' order. Both paths use ConvertItem for the field-by-field copy. ConvertItem copies most fields as
' they are, but fixes the reference licence, two base resolutions and the first paper width rather
' than taking them from the source.
Namespace V23toV30.Address
Public Class CAbbr

    ''' <summary>
    ''' 機能:渡された一覧から有効な短縮番号を新規に作成して返します
    ''' 引数:移し変え元
    ''' 戻値:CAbbrCollection オブジェクト
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

        ' The result holds only entries that pass the send-mode filter, in source order. An empty
        ' source gives an empty list, and sourceList must not be Nothing because For Each reads it
        ' directly.
        Dim returnList As New v3.DataObjectV30.Device.Address.CAbbrCollection
        For Each source As v2.DataObjectV23.Device.Address.CAbbr In sourceList
            If (IsEnableSendMode(source)) Then
                ' Passing Nothing makes ConvertItem create a new record for each entry, so no two
                ' list items share an object.
                returnList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return (returnList)

    End Function

    ''' <summary>
    ''' 機能:渡された一覧から有効なデータを移し変えます
    ''' 引数:移し変え元
    ''' 　　:移し変え先
    ''' 　　:開始位置
    ''' 戻値:移し変えた件数
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                            ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer


        ' editIndex holds the destination positions that may be overwritten, and i counts them.
        ' editIndex starts as Nothing and grows one slot per match.
        Dim index As Integer
        Dim i As Integer
        Dim returnCount As Integer
        Dim editIndex() As Integer = Nothing
        i = 0
        returnCount = 0
        With destList
            ' destList must not be Nothing. When intStartIndex is .Count or higher, nothing is
            ' written and 0 is returned.
            If (intStartIndex < .Count) Then
                ' Example: with 5 destination records, intStartIndex 2, and only records 2 and 4
                ' flagged Appended or Modified, editIndex becomes {2, 4} and i is 2. Records with
                ' any other flag are never written.
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended,
                            v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' ReDim Preserve sets the upper bound to i, giving i + 1 slots while
                            ' keeping the positions already stored.
                            ReDim Preserve editIndex(i)
                            editIndex(i) = index
                            i = i + 1
                    End Select
                Next

                ' When no destination record is editable, the source list is never read and 0 is
                ' returned.
                If (i > 0) Then
                    ' Qualifying sources are paired with the collected records by order alone: the
                    ' nth one writes into record editIndex(n). Qualifying sources beyond the
                    ' collected records are not moved.
                    For Each source As v2.DataObjectV23.Device.Address.CAbbr In sourceList
                        ' On the source side, Deleted entries also qualify, unlike the destination
                        ' side, which accepts only Appended and Modified. Entries with any other
                        ' flag are skipped.
                        Select Case source.EditFlag
                            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended,
                                v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified,
                                v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If (IsEnableSendMode(source)) Then
                                    ' This stops once every collected slot is filled, so
                                    ' returnCount never exceeds i. Example: three qualifying
                                    ' sources against editIndex {2, 4} write into records 2 and 4,
                                    ' and the loop exits on the third with a count of 2.
                                    If (returnCount >= i) Then Exit For
                                    ' 編集データが存在する場合レコードを更新する
                                    ConvertItem(source, .Item(editIndex(returnCount)))
                                    returnCount = returnCount + 1
                                End If

                        End Select
                    Next
                End If
            End If
        End With

        ' This is the number of destination records overwritten, from 0 up to the number of
        ' editable records found.
        Return (returnCount)

    End Function

    ''' <summary>
    ''' 機能:移送対象の宛先種別かを判定します
    ''' 引数:移し変え元
    ''' 戻値:移送対象の場合True
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As v2.DataObjectV23.Device.Address.CAbbr) As Boolean
        '移送対象外の宛先種別
        Select Case source.WhatIsMySendMode
            ' Only these three send modes are excluded. Every other value, including any not named
            ' here, returns True.
            Case v2.DataObjectV23.Device.Common.CEnumDefine.SendModeType.SMB_OFFICE,
                    v2.DataObjectV23.Device.Common.CEnumDefine.SendModeType.WEB_DAV,
                    v2.DataObjectV23.Device.Common.CEnumDefine.SendModeType.OFFICESERVER
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 引数:移し変え元
    ''' 　　:移し変え先
    ''' 戻値:移し変え先
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                                        ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

        ' A Nothing dest gets a new record, and because dest is ByRef the caller's variable
        ' receives it. Otherwise the existing record is changed in place, and any field not
        ' assigned below keeps its old value.
        If (dest Is Nothing) Then
            dest = New v3.DataObjectV30.Device.Address.CAbbr
        End If

        With dest
            'Common Part
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' The reference licence is never taken from the source. A new object replaces any
            ' existing one and always gets "Level", "0" and "0".
            .ReferLicence = New v3.DataObjectV30.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = "0"
            .ReferLicence.ReferGroupNo = "0"
            'Send Configuration Part
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                '通知
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    'Email
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                '題
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '宛先種別
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                '転送詳細設定
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'Email
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'Ftp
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
                    'Smb
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    'Box
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    'ファクス
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    'Iファックス
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    'SipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'IpAddressFaxMode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                End With
            End With

            'Fax Configuration
            With .FaxConfiguration
                ' The network fax model is copied through its path directly rather than in its own
                ' With block.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'Fax共通設定
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    '発信回線
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    '発信局／着信局
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                '送信方法
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'タイマー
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

                'Iファックス送信モード
                With .IfaxMode
                    With .Capability
                        ' Ifax capability and the 300, 400 and 600 resolution values pass through
                        ' CCommon.ChengeBoolean to become version 3.0 flags. The compression and
                        ' paper-width flags below are copied as they are.
                        .IsIfaxCapability = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            ' The 200x100 and 200x200 resolutions are set True for every entry,
                            ' whatever the source holds.
                            .IsResol200_100 = True
                            .IsResol200_200 = True
                            .IsResol300_300 = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability
                            ' Width 1 is always enabled, while widths 2 and 3 follow the source.
                            .IsFaxOriginalWidth1 = True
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

            ' This is set last and maps the source flag through CCommon.GetEditFlag. In
            ' MoveCollection it replaces the Appended or Modified flag that selected the record,
            ' so a Deleted source entry leaves the record with whatever GetEditFlag gives for
            ' Deleted.
            .EditFlag = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' The returned object is the same one now held by dest.
        Return (dest)

    End Function
End Class
End Namespace
