' Converts V31 CAbbr entries into V53 ones, either as a new collection or by overwriting slots of
' an existing V53 collection. CreateCollection and MoveCollection both filter source entries
' through IsEnableSendMode and pass each kept entry to ConvertItem. ConvertItem copies the entry
' field by field onto a new or given V53 object. CreateCollection appends fresh objects, while
' MoveCollection first gathers the destination positions marked Modified or Appended from
' intStartIndex onward, then fills them in order with qualifying source entries. No state is kept
' between calls.
Namespace V31toV53.Address
    ''' <summary>
    ''' 短縮情報変換クラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮コレクション生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元短縮情報リスト</param>
        ''' <returns>変換後短縮情報リスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The result holds only the entries that pass IsEnableSendMode, in source order, so it
            ' can be shorter than sourceList; an empty sourceList gives an empty collection.
            Dim dest As New v4.DataObjectV53.Device.Address.CAbbrCollection

            ' A Nothing sourceList makes this For Each throw.
            For Each item As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                '送信可能なもの
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem allocate a new V53 object, which is taken
                    ' from its return value and added.
                    dest.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 短縮コピー処理
        ''' </summary>
        ''' <param name="sourceList">変換元短縮情報リスト</param>
        ''' <param name="destList">変換後短縮情報リスト</param>
        ''' <param name="intStartIndex">上書き開始インデックス</param>
        ''' <returns>コピー成功件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' ArrayAbbrIndex collects the destList positions that may be overwritten and
            ' intAbbrCnt counts them, while intCopySuccessCount starts at 0 by default, counts
            ' overwritten slots and is the return value.
            Dim ArrayAbbrIndex() As Integer = Nothing   '短縮インデックスリスト
            Dim intAbbrCnt As Integer           '短縮件数
            Dim intCopySuccessCount As Integer  'コピー成功数

            '最大コピー数の割り出し
            intAbbrCnt = 0

            ' Nothing is copied unless at least one position remains from intStartIndex. For
            ' example, with Count 5 the start index must be 4 or lower. An empty destList always
            ' returns 0.
            If intStartIndex <= CType(destList, System.Collections.ICollection).Count - 1 Then
                '----------------------------------------------------------------
                '上書き対象のインデックスを配列にセットする
                For intCnt As Integer = intStartIndex To CType(destList, System.Collections.ICollection).Count - 1

                    ' Only slots flagged Modified or Appended are collected; any other flag skips
                    ' the slot. For example, destList Count 6 and intStartIndex 2 with flags at
                    ' positions 2 to 5 of Modified, other, Appended, other gives ArrayAbbrIndex
                    ' {2, 4} and intAbbrCnt 2. Each slot is read for its EditFlag, so a Nothing
                    ' entry in this range would throw here.
                    Select Case destList(intCnt).EditFlag
                        '変更(2)・新規追加(4)の場合
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    '最大数にコピー可能な数をセット
                    ReDim Preserve ArrayAbbrIndex(intAbbrCnt)
                    ' The ReDim Preserve above grows the array to intAbbrCnt + 1 elements and
                    ' keeps earlier positions, so the slot index goes into the new last element
                    ' and intAbbrCnt then becomes the next free index.
                    ArrayAbbrIndex(intAbbrCnt) = intCnt
                    intAbbrCnt += 1

                Next
                '----------------------------------------------------------------
                '上書き対象件数が0件でなければ
                If intAbbrCnt > 0 Then

                    ' Source entries are walked in order, and only those whose EditFlag is
                    ' Appended, Modified or Deleted and that pass IsEnableSendMode are written.
                    ' Continuing the example, three qualifying source entries would write the
                    ' first into destList(2) and the second into destList(4), then stop at the
                    ' third and return 2.
                    For Each paramSource As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                        '編集フラグをチェック
                        Select Case paramSource.EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '送信可能なもの
                                If IsEnableSendMode(paramSource) Then
                                    ' The count doubles as the next slot position. Qualifying
                                    ' source entries beyond the number of slots collected above
                                    ' are not copied. The existing object in the slot is
                                    ' overwritten in place, and its EditFlag is taken from the
                                    ' source.
                                    If intCopySuccessCount >= intAbbrCnt Then Exit For
                                    ' The slot object is not Nothing, since its EditFlag was read
                                    ' above, so ConvertItem fills it rather than allocating;
                                    ' fields ConvertItem does not set keep their previous values.
                                    ConvertItem(paramSource, destList(ArrayAbbrIndex(intCopySuccessCount)))
                                    intCopySuccessCount += 1
                                End If
                        End Select

                    Next

                End If
            End If

            ' Returns 0 when intStartIndex is past the end, when no slot is Modified or Appended,
            ' or when no source entry qualifies.
            Return intCopySuccessCount

        End Function

        ''' <summary>
        ''' 送信可能チェック
        ''' </summary>
        ''' <param name="source">入力情報</param>
        ''' <returns>送信可能:true</returns>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV31.Device.Address.CAbbr) As Boolean
            ' Entries whose WhatIsMySendMode is BOX or NotRegistered are reported as not sendable
            ' and are left out by both CreateCollection and MoveCollection; every other send mode
            ' counts as sendable.
            Select Case source.WhatIsMySendMode()
                Case v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.BOX, v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 短縮情報項目変換処理
        ''' </summary>
        ''' <param name="source">変換元短縮情報</param>
        ''' <param name="dest">変換後短縮情報</param>
        ''' <returns>変換後短縮情報</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            '新インスタンス生成
            If dest Is Nothing Then
                ' dest is ByRef, so when the caller passes a variable holding Nothing, the new
                ' object is stored back into it as well; otherwise the given object is updated in
                ' place.
                dest = New v4.DataObjectV53.Device.Address.CAbbr
            End If

            With dest
                ' Top-level fields are copied straight across, and nothing here checks source for
                ' Nothing, so source and each nested source object read below must exist.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '管理権限コピー
                .ReferLicence = New v4.DataObjectV53.Device.Address.Parameter.CReferLicence
                ' ReferLicence is always replaced by a new object with UseReferLicence fixed to
                ' "Level" and ReferGroupNo fixed to "0", and only ReferPossibleLevel comes from
                ' source, so any earlier ReferLicence values on dest are lost.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and the objects nested under it are not
                ' created here; they must already exist on dest, and their members are overwritten
                ' one by one.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '----- 追加 NotificationMode -----
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '----- 追加 EmailInfo -----
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' Every mode's section below is copied whatever SendMode is, so settings
                        ' of modes that are not in use are carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '----- Email -----
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        '----- ファイル送信 FTP -----
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' The password is copied exactly as held in the source object, with no
                            ' transformation.
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            '----- 追加 IsProxy -----
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        '----- ファイル送信 SMB -----
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '----- ハードディスク -----
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            ' BoxMode values are copied for every entry converted, even though
                            ' both collection methods keep entries whose send mode is BOX from
                            ' reaching ConvertItem.
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '----- ファックス -----
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '----- インターネットFAX -----
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '----- SIP-Fax -----
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '----- IPアドレスFAX -----
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '----- S/MIME設定 -----
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        ' CertSize and CertData are copied independently, and nothing here checks
                        ' that the size matches the data.
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                '----- ファックスの送信用短縮 -----
                With .FaxConfiguration

                    ' Fax settings follow the same rule: FaxConfiguration and its nested objects
                    ' must already exist on dest, and each value is assigned from the matching
                    ' source member.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '------ 回線指定 -----
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        '------ 海外モード -----
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        '------- ECMオフ -----
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        '------ V.34 モデムオフ -----
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '----- 両面 -----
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

                        '----- タイマー -----
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                ' Hour and Minute are copied as separate values with no range
                                ' check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode

                        With .Capability
                            ' The V31 IfaxCapability and resolution values pass through
                            ' Common.CCommon.ChengeBoolean before being stored in the Is-prefixed
                            ' V53 properties, whereas the paper-width and compression flags below
                            ' are copied directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            '------ 解像度 -----
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '------ 大きさ設定 -----
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '------ 圧縮方式 -----
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With

                    End With

                End With

                ' EditFlag is mapped with Common.CCommon.GetEditFlag because V31 and V53 each
                ' define their own EEditFlag enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one left in dest, so callers may use either.
            Return dest

        End Function

    End Class
End Namespace
