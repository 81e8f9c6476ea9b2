' Converts V32 address-book abbreviation entries into V611 ones, either as a new collection or by
' writing over chosen slots of an existing V611 list. CreateCollection and MoveCollection both
' pass each source entry through IsEnableSendMode, which drops entries whose send mode is IFax,
' NotRegistered or Fax, and hand the remaining entries to ConvertItem. ConvertItem copies the
' fields into a new or supplied V611 object and sets the edit flag last. iFax capability and
' resolution values go through Common.CCommon.ChengeBoolean, while paper and compression flags are
' copied directly. MoveCollection pairs source entries with destination slots by position and
' returns how many slots it wrote.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V32toV611.Address
    Public Class CAbbr
#Region "一覧を変換"
        ''' <summary>
        ''' ソースからデスティネーションへアイテムを変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            ' A new collection is built on every call, and entries are added in source order minus
            ' the filtered ones. An input whose entries all have a blocked send mode therefore
            ' gives an empty collection.
            Dim returnValue As DataObjectV611.Device.Address.CAbbrCollection = New DataObjectV611.Device.Address.CAbbrCollection
            For Each p As DataObjectV32.Device.Address.CAbbr In sourceList
                'バージョンによって、選択不可なボタンはインポートデータに含めない。
                If Not IsEnableSendMode(p) Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem allocate a new V611 entry for each kept source
                ' item, so the resulting entries share no object with one another.
                returnValue.Add(ConvertItem(p, Nothing))
            Next
            Return returnValue
        End Function

        ''' <summary>
        ''' インデックス付の一覧更新形式でのコレクション変換
        ''' </summary>
        ''' <param name="sourceList">移行元</param>
        ''' <param name="destList">移行先</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, _
                                ByVal intStartIndex As Integer) As Integer
            'destのIndexからsourceのIndexを参照する辞書を生成
            Dim intIndex As Integer
            Dim intCount As Integer
            Dim array() As Integer = Nothing ' コレクションのインデックスとコレクションのインデックスをマッピング
            intCount = 0
            intIndex = 0
            ' Counts the entries written so far and also gives the position in array of the next
            ' destination slot to fill; it becomes the return value.
            Dim intMoveCount As Integer = 0
            ' Runs only when intStartIndex is within the destination list. Otherwise nothing
            ' is written and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                ' Only destination slots already flagged Modified or Registered become candidates.
                ' Slots with any other flag, and slots before intStartIndex, are never written.
                For intCount = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intCount).EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                            '編集項目を設定
                            ReDim Preserve array(intIndex)
                            array(intIndex) = intCount
                            intIndex += 1
                    End Select
                Next
                'ソース側を走査
                If intIndex > 0 Then
                    ' Pairing is by position. The n-th source entry flagged Add, Modify or Delete
                    ' with a non-fax send mode overwrites slot array(n). array has only intIndex
                    ' entries, so such source entries beyond the collected slots are skipped.
                    For Each p As DataObjectV32.Device.Address.CAbbr In sourceList
                        ' A source entry flagged anything other than Appended, Modified or Deleted
                        ' is passed over without using up a slot, so it does not shift the
                        ' pairing.
                        Select Case p.EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'バージョンによって、選択不可なボタンはインポートデータに含めない。
                                If IsEnableSendMode(p) AndAlso intMoveCount < intIndex Then
                                    'バージョン4には編集モードは一つしかない。バージョン3の場合、各モードを行う
                                    ConvertItem(p, destList.Item(array(intMoveCount)))
                                    ' Example: with intStartIndex 1, dest slots 1 and 3 qualify,
                                    ' so array = {1, 3}. Source A (Appended, allowed mode) fills
                                    ' slot 1. B (Modified, Fax) is rejected by IsEnableSendMode. C
                                    ' (Deleted, allowed mode) fills slot 3. D (Modified, allowed
                                    ' mode) is skipped because intMoveCount has reached 2.
                                    intMoveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' The result is the number of destination slots overwritten. It is 0 when
            ' intStartIndex is past the end, when no slot qualifies or when no source entry passes
            ' the filters.
            MoveCollection = intMoveCount
        End Function

        ''' <summary>
        ''' Returns False for the three listed send modes and True for every other value of
        ''' WhatIsMySendMode. Both collection methods carry an entry over only on True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV32.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV32.Device.Common.CEnumDefine.SendModeType.IFax, _
                        DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV32.Device.Common.CEnumDefine.SendModeType.Fax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region

#Region "アイテムを変換"

        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr _
                                    , ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            ' Because dest is ByRef, an object created here also reaches the caller's variable.
            ' When dest is supplied, its existing objects are written over in place, and the same
            ' reference is returned.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.Address.CAbbr
            End If
            ' Apart from ReferLicence, each nested object reached through the With blocks below is
            ' one that dest already holds, so it must exist before the call; only its fields are
            ' overwritten.
            With dest
                ' The entry-level fields are copied unchanged, with no range or null checks.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' 参照許可を設定
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' SendConfiguration 設定
                With .SendConfiguration
                    ' The send group and the notification and e-mail numbers below are copied as
                    ' plain values, with no lookup or validation.
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' Notification設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' EmailMode設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ' EmailInfo設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' アドレス情報
                    With .AddressInfo
                        ' Settings for every send mode are copied, not only those of the selected
                        ' SendMode, so the destination keeps data for modes it does not use. That
                        ' includes the Fax and IFax blocks, even though CreateCollection and
                        ' MoveCollection never pass entries in those modes.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' Emailの宛先情報を設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' Ftpサーバの場合の設定
                        With .FtpServerMode
                            ' FTP credentials, folder, address and port are carried over exactly
                            ' as the source stores them.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        ' Sambaの場合の設定
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        ' Boxの場合の設定
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' Faxの場合の設定
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        ' Ifaxの場合の設定
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        ' SipFAXの場合の設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPAddressFAXの場合の設定
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' WebDavの場合の設定
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' This AbbrNo belongs to AddressInfo and is set independently of the
                        ' entry-level AbbrNo copied at the top of the method.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        ' Certificate size and certificate data are copied as separate fields, and
                        ' nothing here checks that CertSize matches CertData.
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' S/MIME証明書へのパス
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' FaxConfiguration 設定
                With .FaxConfiguration
                    ' ネットワークFax設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' FAX共通設定
                    With .FaxCommonMode
                        ' Fax商品期制
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        ' 個別設定情報
                        With .CommLine
                            ' The line choice and its auto flag are copied together, so the
                            ' destination keeps the same pairing the source had.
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
                    ' FAX送信設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' The timer's hour and minute are copied as stored, without range
                                ' checks.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' iFax送信設定
                    With .IfaxMode

                        ' 能力情報
                        With .Capability

                            ' iFax能力
                            .IsIfaxCapability = _
                                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            ' 解像度能力情報
                            With .ResolutionCapability

                                ' 200×100ファイン能力
                                .IsResol200_100 = _
                                    Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

                                ' 200×200スーパーファイン能力
                                .IsResol200_200 = _
                                    Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

                                ' 300×300超ファイン能力 FAXJ
                                .IsResol300_300 = _
                                    Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

                                ' 400×400超ファイン能力 FAXJ
                                .IsResol400_400 = _
                                    Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

                                ' 600×600超ファイン能力
                                .IsResol600_600 = _
                                    Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            ' 原稿用紙サイズ能力情報
                            With .PaperCapability

                                ' A3(JIS-B4)
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1

                                ' B4(JIS-B5)
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2

                                ' A4(JIS-B5)
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' 圧縮能力情報
                            With .Compression

                                ' MH
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

                                ' MR
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

                                ' MMR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

                                ' Jbig
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied,
                ' and it is written last. In MoveCollection this replaces the slot's Modified or
                ' Registered flag with one derived from the source's Appended, Modified or Deleted
                ' flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest refers to, so callers may use either the return
            ' value or the ByRef argument.
            ConvertItem = dest
        End Function

#End Region

    End Class
End Namespace
